Imports Xunit
Imports System.Collections.Generic

' The page's postback jobs through the running site, as a browser sends them.
<Collection("site")>
Public Class PostBackTests
    ''' <summary>
    ''' xUnit makes a new instance per test, so each test has its own cookie jar and signs in afresh
    ''' as TESTER, the us_code the asserts look for.
    ''' </summary>
    Private ReadOnly site As SiteClient = New SiteClient()

    Public Sub New()
        site.SignIn()
    End Sub

    ''' <summary>
    ''' Form changes for one Single-mode save; each default is valid, so a test can blank or spoil
    ''' one field at a time, the outlet's text and its hidden code together.
    ''' </summary>
    Private Shared Function Issue(ByVal ptno As String, Optional ByVal outlet As String = "Casualty", Optional ByVal oucode As String = "CAS",
                                  Optional ByVal requestedBy As String = "Dr. Rao", Optional ByVal takenBy As String = "Nurse Asha") As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"txtPatientID", ptno}, {"txtoutlet", outlet}, {"hdnoucode", oucode},
            {"txtrequest", requestedBy}, {"txtatken", takenBy}, {"txtDescription", "Review"}}
    End Function

    Private Shared Function Count(ByVal sql As String, ByVal ptno As String) As Long
        Return CLng(TestDb.Scalar(sql, ptno))
    End Function

    <Fact>
    Public Sub IssueOneChart()
        Dim ptno As String = NewPatient()
        ' The GET fills site.Fields with the page's state fields, which every PostBack sends back.
        site.Get("/MRD/ChartIssue.aspx")
        Assert.Contains("ShowError('Info','Data saved successfully')", site.PostBack("btnadvsav", Issue(ptno)))
        Assert.Equal(1L, Count("SELECT count(*) FROM chart_issue WHERE pt_no = @p0 AND ou_code = 'CAS' AND rrc_reqby = 'Dr. Rao' " &
                               "AND rrc_taken = 'Nurse Asha' AND us_code = 'TESTER' AND rrc_mhcode = '1' AND rrd_date::date = current_date", ptno))
        ' A successful save clears the patient ID box.
        Assert.Equal("", site.Fields("txtPatientID"))
    End Sub

    <Fact>
    Public Sub SaveRefusesWhatIsMissingOrAChartThatIsOut()
        Dim ptno As String = NewPatient()
        site.Get("/MRD/ChartIssue.aspx")
        Assert.Contains("ShowError('Warning','Enter patient ID')", site.PostBack("btnadvsav", Issue("")))
        ' No text and no code is a missing outlet; text that matches no outlet with no code is an
        ' invalid one.
        Assert.Contains("ShowError('Warning','Please enter outlet')", site.PostBack("btnadvsav", Issue(ptno, outlet:="", oucode:="")))
        Assert.Contains("ShowError('Warning','Please enter a valid outlet')", site.PostBack("btnadvsav", Issue(ptno, outlet:="Nowhere", oucode:="")))
        Assert.Contains("ShowError('Warning','Requested by must be entered')", site.PostBack("btnadvsav", Issue(ptno, requestedBy:="")))
        Assert.Contains("ShowError('Warning','Taken by must be entered')", site.PostBack("btnadvsav", Issue(ptno, takenBy:="")))
        ' None of the refused saves wrote a row.
        Assert.Equal(0L, Count("SELECT count(*) FROM chart_issue WHERE pt_no = @p0", ptno))
        NewIssue(ptno)
        ' NewIssue leaves the chart out, so a second issue is refused and the count stays at one.
        Assert.Contains("ShowError('Warning','Record is not available in chart room')", site.PostBack("btnadvsav", Issue(ptno)))
        Assert.Equal(1L, Count("SELECT count(*) FROM chart_issue WHERE pt_no = @p0", ptno))
    End Sub

    ' Adds the patients to the list in Multiple mode, as Enter in Patient ID does through btnAdd.
    Private Function AddToList(ByVal ParamArray ptnos() As String) As Dictionary(Of String, String)
        ' SiteClient keeps only checked radios, so Multiple mode has to be sent with every
        ' postback, which is why the dictionary is returned for later calls.
        Dim multiple As Dictionary(Of String, String) = New Dictionary(Of String, String) From {{"optPending", "selmultiple"}}
        site.Get("/MRD/ChartIssue.aspx")
        For Each ptno As String In ptnos
            ' Typed in lower case; the list must still hold the ids as NewPatient gave them.
            multiple("txtPatientID") = ptno.ToLower()
            site.PostBack("btnAdd", multiple)
        Next
        Return multiple
    End Function

    Private Function Listed() As String()
        ' Each listed row has a hidden field whose name ends in $hdnPatientID; their values in
        ' page order are the list.
        Return site.Fields.Where(Function(f) f.Key.EndsWith("$hdnPatientID")).Select(Function(f) f.Value).ToArray()
    End Function

    <Fact>
    Public Sub AddPatientsToTheList()
        Dim first As String = NewPatient(), second As String = NewPatient()
        ' Angle brackets check that the row's name and address are HTML-encoded.
        TestDb.Scalar("UPDATE patient SET ptc_ptname = 'ANIL <KUMAR>', ptc_loadd1 = 'Flat 3 <Rear>' WHERE pt_no = @p0", second)
        AddToList(first, second)
        Assert.Equal({first, second}, Listed())
        ' Age is shown as years, months and days, then the sex.
        Assert.Contains("46Y 9M 1D / Male", site.Html)
        Assert.Contains("ANIL &lt;KUMAR&gt;", site.Html)
        ' Address lines are joined with ", ".
        Assert.Contains("Flat 3 &lt;Rear&gt;, Near Bus Stand, Kochi", site.Html)
    End Sub

    <Fact>
    Public Sub RemoveAPatientFromTheList()
        Dim first As String = NewPatient(), second As String = NewPatient()
        Dim multiple As Dictionary(Of String, String) = AddToList(first, second)
        ' A row's delete image shares its field-name prefix; PostBack sends .x and .y for it, as a
        ' browser does for an image click.
        Dim row As String = site.Fields.First(Function(f) f.Value = first And f.Key.EndsWith("$hdnPatientID")).Key
        site.PostBack(row.Replace("$hdnPatientID", "$imgDelete"), multiple)
        Assert.Equal({second}, Listed())
    End Sub

    ' Thirty patients: the postbacks of such a list are larger than nginx keeps in memory by default (8-16 KB).
    <Fact>
    Public Sub IssueChartsToTheList()
        Dim ptnos As String() = Enumerable.Range(0, 30).Select(Function(i) NewPatient()).ToArray()
        AddToList(ptnos)
        ' All thirty are listed in the order added.
        Assert.Equal(ptnos, Listed())
        ' Empty patient ID: in Multiple mode the save issues the listed patients instead.
        Dim save As Dictionary(Of String, String) = Issue("")
        save("optPending") = "selmultiple"
        Assert.Contains("ShowError('Info','Data saved successfully')", site.PostBack("btnadvsav", save))
        ' CObj passes the string array as one parameter, which Npgsql sends as a PostgreSQL array
        ' for ANY.
        Assert.Equal(30L, CLng(TestDb.Scalar("SELECT count(*) FROM chart_issue WHERE pt_no = ANY(@p0) AND ou_code = 'CAS'", CObj(ptnos))))
    End Sub

    <Fact>
    Public Sub AddRefusesAnUnknownIdAChartThatIsOutAndAPatientAlreadyListed()
        Dim ptno As String = NewPatient(), outPtno As String = NewPatient()
        NewIssue(outPtno)
        Dim multiple As Dictionary(Of String, String) = AddToList(ptno)
        multiple("txtPatientID") = "NOSUCH"
        Assert.Contains("ShowError('Warning','Patient id is invalid')", site.PostBack("btnAdd", multiple))
        multiple("txtPatientID") = outPtno
        Assert.Contains("ShowError('Warning','Record is not available in chart room')", site.PostBack("btnAdd", multiple))
        multiple("txtPatientID") = ptno
        Assert.Contains("ShowError('Warning','This patient already added')", site.PostBack("btnAdd", multiple))
        ' Each refusal left the list as it was, so only ptno is listed.
        Assert.Equal({ptno}, Listed())
    End Sub

    <Fact>
    Public Sub OpenAnIssue()
        Dim ptno As String = NewPatient()
        Dim rrslno As Integer = NewIssue(ptno)
        site.Get("/MRD/ChartIssue.aspx?rrslno=" & rrslno)
        ' An opened issue's patient ID box is disabled, so SiteClient does not post it.
        Assert.Matches("value=""" & ptno & """[^>]*name=""txtPatientID"" disabled=", site.Html)
        Assert.Equal("Out Patient Department", site.Fields("txtoutlet"))
        Assert.Equal("Dr. Rao", site.Fields("txtrequest"))
        ' hdnedit "E" marks the page as editing an issue.
        Assert.Equal("E", site.Fields("hdnedit"))
        Assert.Contains("John Mathew", site.Html)
        ' The lookahead fails if disabled appears anywhere in the btDelete tag, so the cancel
        ' button must be enabled.
        Assert.Matches("<input[^>]*name=""btDelete""(?![^>]*disabled)", site.Html)
        Assert.DoesNotContain(">Cancelled<", site.Html)
        ' Cancelled straight in the database; the next GET shows the label.
        TestDb.Scalar("UPDATE chart_issue SET rrc_cancel = 'C' WHERE rr_slno = @p0", rrslno)
        Assert.Contains(">Cancelled</span>", site.Get("/MRD/ChartIssue.aspx?rrslno=" & rrslno))
        TestDb.Scalar("UPDATE patient SET ptc_ptname = 'ANIL <KUMAR>', ptc_loadd1 = 'Flat 3 <Rear>' WHERE pt_no = @p0", ptno)
        site.Get("/MRD/ChartIssue.aspx?rrslno=" & rrslno)
        ' The heading shows the name in title case, still HTML-encoded.
        Assert.Contains("<strong>Anil &lt;Kumar&gt;</strong>", site.Html)
        Assert.Contains("<strong>Flat 3 &lt;Rear&gt;, Near Bus Stand, Kochi</strong>", site.Html)
    End Sub

    <Fact>
    Public Sub EditAnIssue()
        Dim ptno As String = NewPatient()
        site.Get("/MRD/ChartIssue.aspx?rrslno=" & NewIssue(ptno))
        ' Only the outlet and description change; the rest comes from the opened page's fields.
        Dim edit As Dictionary(Of String, String) = New Dictionary(Of String, String) From {{"txtoutlet", "Casualty"}, {"hdnoucode", "CAS"}, {"txtDescription", "Recheck"}}
        Assert.Contains("ShowError('Info','Data updated successfully')", site.PostBack("btnadvsav", edit))
        Assert.Equal(1L, Count("SELECT count(*) FROM chart_issue WHERE pt_no = @p0 AND ou_code = 'CAS' AND rrc_desc = 'Recheck' AND rrc_cancel = ''", ptno))
        ' The audit row holds '(outlet)description' before and after: '(Out Patient
        ' Department)Review' to '(Casualty)Recheck'.
        Assert.Equal(1L, Count("SELECT count(*) FROM app_log WHERE pt_no = @p0 AND apc_docno = @p0 AND apc_action = 'M' AND apc_before = '(Out Patient Department)Review' " &
                               "AND apc_after = '(Casualty)Recheck' AND us_code = 'TESTER' AND apc_mhcode = '1' AND apd_docdate::date = current_date", ptno))
    End Sub

    <Fact>
    Public Sub CancelAnIssue()
        Dim ptno As String = NewPatient()
        site.Get("/MRD/ChartIssue.aspx?rrslno=" & NewIssue(ptno))
        ' A cancel is btnadvsav with hdnedit set to D.
        Assert.Contains("ShowError('Info','Data deleted successfully')", site.PostBack("btnadvsav", New Dictionary(Of String, String) From {{"hdnedit", "D"}}))
        Assert.Equal(1L, Count("SELECT count(*) FROM chart_issue WHERE pt_no = @p0 AND rrc_cancel = 'C'", ptno))
        Assert.Equal(1L, Count("SELECT count(*) FROM app_log WHERE pt_no = @p0 AND apc_before = '(Out Patient Department)Review'", ptno))
        ' The cancelled issue no longer counts as a chart that is out.
        Assert.Equal(0, New Cylaza.Mediware.CAS.Core.MRDChartIssueBLL().CheckChartin(ptno).Rows.Count)
    End Sub

    <Fact>
    Public Sub EditAndCancelOfACancelledIssueAreRefused()
        Dim ptno As String = NewPatient()
        Dim rrslno As Integer = NewIssue(ptno)
        TestDb.Scalar("UPDATE chart_issue SET rrc_cancel = 'C' WHERE rr_slno = @p0", rrslno)
        site.Get("/MRD/ChartIssue.aspx?rrslno=" & rrslno)
        Assert.Contains("ShowError('Warning','Chart already cancelled cannot edit')", site.PostBack("btnadvsav", New Dictionary(Of String, String) From {{"txtDescription", "Recheck"}}))
        ' Reopened so the cancel posts from the issue's own page.
        site.Get("/MRD/ChartIssue.aspx?rrslno=" & rrslno)
        Assert.Contains("ShowError('Warning','Chart already cancelled, Cannot delete')", site.PostBack("btnadvsav", New Dictionary(Of String, String) From {{"hdnedit", "D"}}))
        Assert.Equal(1L, Count("SELECT count(*) FROM chart_issue WHERE pt_no = @p0 AND rrc_desc = 'Review'", ptno))
        ' Neither refusal changed the issue or wrote an audit row.
        Assert.Equal(0L, Count("SELECT count(*) FROM app_log WHERE pt_no = @p0", ptno))
    End Sub

    <Fact>
    Public Sub NewClearsAnOpenedIssue()
        Dim ptno As String = NewPatient()
        site.Get("/MRD/ChartIssue.aspx?rrslno=" & NewIssue(ptno))
        ' BtnNew with no changes clears every field and returns to save mode S.
        site.PostBack("BtnNew")
        Assert.Equal("", site.Fields("txtPatientID"))
        Assert.Equal("", site.Fields("txtoutlet"))
        Assert.Equal("", site.Fields("txtrequest"))
        Assert.Equal("S", site.Fields("hdnedit"))
        Assert.DoesNotContain("John Mathew", site.Html)
    End Sub

    <Fact>
    Public Sub ArriveFromAPatientSearch()
        site.Get("/MRD/ChartIssue.aspx?from=Patientsearch&ptno=P1002")
        ' Arriving from a patient search fills the ID and registers a keydown on that box, in the
        ' document.ready form GenFunction.RunScript builds when addScriptTag is True.
        Assert.Equal("P1002", site.Fields("txtPatientID"))
        Assert.Contains("$(document).ready(function() {   $('#txtPatientID').keydown();});", site.Html)
    End Sub
End Class
