Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Collections.Generic
Imports System.Data
Imports System.Globalization

Partial Class OP_ChartIssue
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' A new instance comes with each page instance, so every request gets its own business-layer
    ''' object. The Shared web methods below cannot reach instance fields and build their own.
    ''' </summary>
    Dim OPChartIssueBLL As MRDChartIssueBLL = New MRDChartIssueBLL()
    ''' <summary>
    ''' Helper for session checks, logging, date conversion and script registration used by the
    ''' instance handlers. PatientDetails makes its own copy because it is Shared.
    ''' </summary>
    Dim _genFun As GenFunction = New GenFunction()
    ''' <summary>
    ''' Runs on every request. A first load sets up save mode and an optional prefill from the query
    ''' string. Every load, postback or not, resets the change flag and re-clicks the radio that
    ''' matches the server-side selection mode, so the client layout follows it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The session check runs before anything else, so no data is read until it has passed.
            _genFun.CheckSession()
            Dim chartDate As Date
            If Not IsPostBack Then
                chartDate = OPChartIssueBLL.GetChartDate()
                ' The chart date comes from the business layer rather than the clock, so this
                ' label can differ from today's date. The time label beside it uses the server
                ' clock.
                chtdate.InnerText = chartDate.ToString("dd/MM/yyyy", CultureInfo.InstalledUICulture)
                chtTime.InnerText = DateTime.Now.ToString("hh:mm tt", CultureInfo.InvariantCulture)
                ' hdnedit holds the mode that btnadvsav_ServerClick dispatches on: S saves a new
                ' issue, E updates the loaded one and D removes it. A fresh page always starts in
                ' S, and Delete stays disabled until a patient or an existing issue is loaded.
                hdnedit.Value = "S"
                btDelete.Enabled = False
                ' Sets the outlet/department label before any validation message that depends on
                ' its text.
                LoadOutletListType()

                ' And does not short-circuit, so both request values are read, which is harmless
                ' here. Triggering keydown on the client lets the page's own handler for the ID
                ' box pick up the prefilled number as if it had been typed.
                If Request("from") = "Patientsearch" And Request("ptno") <> "" Then
                    txtPatientID.Text = Request("ptno")
                    btDelete.Enabled = True
                    RunScript("$('#txtPatientID').keydown();", True)
                End If
                ' An issue serial number in the query string opens that record for editing.
                ' LoadChart switches the page to E mode only when the lookup returns a row.
                If Request("rrslno") <> "" Then
                    LoadChart(Request("rrslno"))
                End If
                ' Single-patient mode is the default, and the click is wrapped in document ready
                ' so it runs after the client layout exists.
                selsingle.Checked = True
                RunScript("$('#selsingle').click();", True)
                If Request("From") = "SEARCH" Then
                    divimgSearch.Visible = False
                End If

            End If
            ' Reset on every request, including postbacks.
            hdnChanged.Value = "0"
            ' Re-clicking the selected radio after each round trip keeps the client-side layout
            ' matched to the posted selection mode.
            If selsingle.Checked Then
                RunScript("$('#selsingle').click();", True)
            Else
                RunScript("$('#selmultiple').click();", True)
            End If
        Catch ex As Exception
            ' Any failure while loading is logged with the method name and raw URL and then
            ' swallowed, so the page still renders with whatever was set before the exception.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds a financial-year label from the chart date and the first month of the financial year.
    ''' If the year starts in month 1, the result is the four-digit year. Otherwise two two-digit
    ''' years are joined: with first month 4 and a chart date in month 6 of a year ending 24, the
    ''' result is "24" + "25" = "2425", and in month 2 of that year it is "23" + "24" = "2324".
    ''' </summary>
    Private Function GetFinYear() As String
        Dim firstMonth As Integer
        Dim chartDate As Date
        Dim advanceBll As OPAdvanceBLL = New OPAdvanceBLL()
        ' Assigning to the function name sets the return value; it starts empty and each branch
        ' overwrites it.
        GetFinYear = ""
        chartDate = OPChartIssueBLL.GetChartDate()
        firstMonth = advanceBll.GetHON_FMONTH()
        If firstMonth = 1 Then
            GetFinYear = chartDate.Year
        ElseIf chartDate.Month >= firstMonth Then
            GetFinYear = chartDate.ToString("yy") + (Convert.ToInt64(chartDate.ToString("yy")) + 1).ToString()
        Else
            GetFinYear = (Convert.ToInt64(chartDate.ToString("yy")) - 1).ToString() + chartDate.ToString("yy")
        End If
    End Function
    ''' <summary>
    ''' Registers script with ScriptManager. With addScriptTag True, "$('#x').click();" becomes
    ''' "$(document).ready(function() {   $('#x').click();});", so it waits for the DOM; without it,
    ''' the script runs where the block is emitted.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ' ScriptManager ignores a second block registered under the same type and key. The key
        ' therefore joins a timestamp to the second with a Rnd value, so several scripts
        ' registered in one request are all emitted. The final True makes ScriptManager add the
        ' script tags itself.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), (DateTime.Now.ToString("yyyyMMddHHmmss") + CType(Rnd(1500), String)), Script, True)
    End Sub
#Region "CallBack Method"
    ''' <summary>
    ''' Page method called from the client with a dictionary that needs "ptno" and "hocode"; a
    ''' missing key throws KeyNotFoundException. If no patient row is found, it returns "ptno" =
    ''' "0". If a chart-in row exists, it returns only "ptno" and "Chartin" = "1". Otherwise it
    ''' returns ptno plus photo path, salutation, name, age parts, four address lines, mobile and
    ''' pincode from the first row.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function GetPatient(paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim OPChartIssueBLL As MRDChartIssueBLL = New MRDChartIssueBLL()
        Dim patientBll As New PatientBLL()
        Dim result As New Dictionary(Of String, String)
        Dim dtPatient As DataTable = New DataTable()
        Dim PaNo As String = ""
        Dim chrtIn As DataTable = New DataTable()
        ' The typed number is normalised first, and the converted number is the one looked up and
        ' sent back, so the client receives the converted form.
        PaNo = patientBll.PatientNumberConvert(paramData("ptno"))
        dtPatient = OPChartIssueBLL.GetPatient(PaNo, paramData("hocode"))

        If dtPatient.Rows.Count > 0 Then
            result.Add("ptno", PaNo.ToString())
            ' A row here blocks the issue; the save paths repeat this check with the warning
            ' "Record is not available in chart room".
            chrtIn = OPChartIssueBLL.CheckChartin(PaNo)
            If (chrtIn.Rows.Count > 0) Then
                result.Add("Chartin", "1")
                Return result

            Else
                ' The photo path is the row's base path, then a backslash folder name, then the
                ' file name. A null PtPhoto converts to empty text, leaving a path that ends at
                ' the folder.
                result.Add("photo", dtPatient.Rows(0)("path").ToString() + "\PatientPhoto\" + dtPatient.Rows(0)("PtPhoto").ToString)
                result.Add("salu", dtPatient.Rows(0)("SAC_ALIAS").ToString())
                result.Add("name", dtPatient.Rows(0)("ptc_ptname").ToString)
                result.Add("year", dtPatient.Rows(0)("ptn_yearage").ToString)
                result.Add("month", dtPatient.Rows(0)("ptn_monthage").ToString)
                result.Add("day", dtPatient.Rows(0)("ptn_dayage").ToString)
                result.Add("address1", dtPatient.Rows(0)("ptc_loadd1").ToString)
                result.Add("address2", dtPatient.Rows(0)("ptc_loadd2").ToString)
                result.Add("address3", dtPatient.Rows(0)("PTC_LOADD3").ToString)
                result.Add("address4", dtPatient.Rows(0)("PTC_LOADD4").ToString)
                result.Add("mobile", dtPatient.Rows(0)("ptc_mobile").ToString)
                result.Add("pincode", dtPatient.Rows(0)("PTC_LOPIN").ToString)
                Return result
            End If
        Else
            result.Add("ptno", "0")
            Return result
        End If
    End Function
    ''' <summary>
    ''' Returns outlet code mapped to description for the client. Dictionary.Add throws
    ''' ArgumentException if two rows share an OU_CODE, and an empty table gives an empty
    ''' dictionary.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function GetOutlets(paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim OPChartIssueBLL As MRDChartIssueBLL = New MRDChartIssueBLL()
        Dim result As New Dictionary(Of String, String)
        Dim dtOutlets As DataTable = OPChartIssueBLL.GetOutlets(paramData("hocode"))
        For Each row As DataRow In dtOutlets.Rows
            result.Add(row("OU_CODE").ToString(), row("OUC_DESC").ToString())
        Next
        Return result
    End Function
    ''' <summary>
    ''' Loads one existing issue by serial number and fills the form for editing, including the
    ''' patient panel. If no row comes back, nothing is changed and the page stays in its current
    ''' mode.
    ''' </summary>
    Private Sub LoadChart(ByVal rrslno As String)
        Dim OpChart As DataTable = New DataTable()
        OpChart = OPChartIssueBLL.ChartIssueDetails(rrslno)
        If OpChart.Rows.Count > 0 Then
            BtnNew.Disabled = False
            divimgSearch.Visible = True
            txtPatientID.Enabled = False
            btDelete.Enabled = True
            ' The serial number is kept in a hidden field because UpdateChartIssue and
            ' DeleteChartIssue read it on a later postback as the record key.
            hdnrrslno.Value = rrslno
            txtPatientID.Text = OpChart.Rows(0)("PT_NO").ToString()
            txtsalut.Value = OpChart.Rows(0)("SAC_ALIAS").ToString()
            txtname.Value = OpChart.Rows(0)("PTC_PTNAME").ToString()
            txtadd1.Value = OpChart.Rows(0)("PTC_LOADD1").ToString()
            txtadd2.Value = OpChart.Rows(0)("PTC_LOADD2").ToString()
            txtadd3.Value = OpChart.Rows(0)("PTC_LOADD3").ToString()
            txtadd4.Value = OpChart.Rows(0)("PTC_LOADD4").ToString()
            txtyear.Value = OpChart.Rows(0)("PTN_YEARAGE").ToString()
            txtmonth.Value = OpChart.Rows(0)("PTN_MONTHAGe").ToString()
            txtdays.Value = OpChart.Rows(0)("PTN_dayAGe").ToString()
            txtphone.Value = OpChart.Rows(0)("PTC_MOBILE").ToString()
            txtpincode.Value = OpChart.Rows(0)("PTC_LOPIN").ToString()
            ' The description goes into the visible box and the code into hdnoucode. Validation in
            ' btnadvsav_ServerClick needs hdnoucode non-empty.
            txtoutlet.Value = OpChart.Rows(0)("OUC_DESC").ToString()
            hdnoucode.Value = OpChart.Rows(0)("OU_CODE").ToString()
            txtrequest.Value = OpChart.Rows(0)("RRC_REQBY").ToString()
            txtDescription.Value = OpChart.Rows(0)("RRC_DESC").ToString()
            txtatken.Value = OpChart.Rows(0)("RRC_TAKEN").ToString()
            chtdate.InnerText = _genFun.GetDateString(CDate(OpChart.Rows(0)("RRD_DATE")), "dd/MM/yyyy")
            ' A value of C marks a cancelled issue, and btnadvsav_ServerClick refuses to update or
            ' delete while this hidden field holds C.
            hdnrrcancel.Value = OpChart.Rows(0)("RRC_CANCEL").ToString()
            If hdnrrcancel.Value = "C" Then
                rrcanc.InnerText = "Cancelled"

            End If
            ' The outlet and issue descriptions as loaded are kept aside so the audit trail can
            ' record them as before values once the user changes the visible boxes.
            hdnoucdesc.Value = OpChart.Rows(0)("OUC_DESC").ToString()
            hdndesc.Value = OpChart.Rows(0)("RRC_DESC").ToString()
            ' Switches the shared save button into update mode.
            hdnedit.Value = "E"
            ' Renders the patient panel from the patient table, keyed by the loaded patient
            ' number.
            PatientDetailsSearch(OpChart.Rows(0)("PT_NO").ToString())
            ' An existing issue belongs to one patient, so multiple mode is locked while editing.
            selmultiple.Disabled = True
        End If
    End Sub
    ''' <summary>
    ''' Builds a DTO with only the editable fields and the serial key, plus an audit record, and
    ''' sends both to SaveChartIssue in mode E. The before and after values take the form
    ''' "(outlet)description", e.g. "(Ward A)Follow-up" becoming "(Ward B)Follow-up". If a Session
    ''' entry is missing, ToString throws, and btnadvsav_ServerClick catches it.
    ''' </summary>
    Private Function UpdateChartIssue() As Boolean
        Dim chartIssue As MRDChartIssueDto = New MRDChartIssueDto()
        Dim auditTrail As ApplogDto = New ApplogDto()

        chartIssue.RRCDESC = txtDescription.Value
        chartIssue.RRSLNO = hdnrrslno.Value
        chartIssue.RRCREQBY = txtrequest.Value
        ' Y marks the chart as out, the same status a new issue gets.
        chartIssue.RRCCHATOUTSTATUS = "Y"
        chartIssue.OUCODE = hdnoucode.Value
        chartIssue.RRCTAKEN = txtatken.Value
        auditTrail.APC_MODULE = "OP"
        auditTrail.APC_DOCNO = txtPatientID.Text
        ' The displayed chart date text is joined with the current time of day, e.g. " 02:30:15
        ' PM", and parsed in exactly the format "dd/MM/yyyy hh:mm:ss tt" into the audit date.
        _genFun.ConvertToDate(chtdate.InnerText & " " & TimeOfDay.ToString("hh:mm:ss tt"), auditTrail.APD_DOCDATE, "dd/MM/yyyy hh:mm:ss tt")
        auditTrail.APC_TYPE = "RECORD REQUISITION"
        auditTrail.APC_BEFORE = "(" & hdnoucdesc.Value & ")" & hdndesc.Value & ""
        auditTrail.APC_ACTION = "M"
        auditTrail.APC_AFTER = "(" & txtoutlet.Value & ")" & txtDescription.Value & ""
        auditTrail.PT_NO = txtPatientID.Text.Trim()
        auditTrail.US_CODE = Session("UserCode").ToString
        auditTrail.CREATED_US_CODE = Session("UserCode").ToString
        auditTrail.apc_mhcode = Session("HoCode").ToString
        ' The mode is set to E here so the value passed to the business layer matches this
        ' operation whatever was posted.
        hdnedit.Value = "E"
        UpdateChartIssue = OPChartIssueBLL.SaveChartIssue(chartIssue, auditTrail, hdnedit.Value)
    End Function
    ''' <summary>
    ''' Builds the same audit record as the update, but the DTO carries only the serial number and
    ''' the mode passed is D. The audit action code stays M.
    ''' </summary>
    Private Function DeleteChartIssue() As Boolean
        Dim chartIssue As MRDChartIssueDto = New MRDChartIssueDto()
        Dim auditTrail As ApplogDto = New ApplogDto()
        chartIssue.RRSLNO = hdnrrslno.Value
        auditTrail.APC_MODULE = "OP"
        auditTrail.APC_DOCNO = txtPatientID.Text
        _genFun.ConvertToDate(chtdate.InnerText & " " & TimeOfDay.ToString("hh:mm:ss tt"), auditTrail.APD_DOCDATE, "dd/MM/yyyy hh:mm:ss tt")
        auditTrail.APC_TYPE = "RECORD REQUISITION"
        auditTrail.APC_BEFORE = "(" & hdnoucdesc.Value & ")" & hdndesc.Value & ""
        auditTrail.APC_ACTION = "M"
        auditTrail.APC_AFTER = "(" & txtoutlet.Value & ")" & txtDescription.Value & ""
        auditTrail.PT_NO = txtPatientID.Text.Trim()
        auditTrail.US_CODE = Session("UserCode").ToString
        auditTrail.CREATED_US_CODE = Session("UserCode").ToString
        auditTrail.apc_mhcode = Session("HoCode").ToString
        hdnedit.Value = "D"
        DeleteChartIssue = OPChartIssueBLL.SaveChartIssue(chartIssue, auditTrail, hdnedit.Value)
    End Function
    ''' <summary>
    ''' One save handler serves all three modes. Validation runs in order (patient, list, outlet
    ''' text, outlet code, requested by, taken by), and the first failure shows a warning, moves
    ''' focus and leaves without writing. After a write attempt, the selection radio is re-clicked
    ''' and the form is reset through BtnNew_ServerClick.
    ''' </summary>
    Protected Sub btnadvsav_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnadvsav.ServerClick
        Try
            ' Single mode needs a typed patient ID; multiple mode instead needs at least one row
            ' in the list checked next.
            If txtPatientID.Text = "" And selsingle.Checked Then
                _genFun.RunScript(Me, "ShowError('Warning','Enter patient ID');", False)
                _genFun.RunScript(Me, "$('#txtPatientID').focus();", False)
                Exit Sub
            End If
            If selmultiple.Checked And rptPatientDetails.Items.Count = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Please add patient details');", False)
                _genFun.RunScript(Me, "$('#txtPatientID').focus();", False)
                Exit Sub
            End If
            ' Empty text and text with no matching code are separate cases. The second means
            ' something was typed but no outlet was picked, so hdnoucode stayed blank. The wording
            ' follows the label set by LoadOutletListType.
            If txtoutlet.Value = "" Then
                If lblOutletTitle.InnerText = "Outlet" Then
                    _genFun.RunScript(Me, "ShowError('Warning','Please enter outlet');", False)
                    _genFun.RunScript(Me, "$('#txtoutlet').focus();", False)
                Else
                    _genFun.RunScript(Me, "ShowError('Warning','Please enter department');", False)
                    _genFun.RunScript(Me, "$('#txtoutlet').focus();", False)
                End If
                Exit Sub
            ElseIf hdnoucode.Value.Trim = "" Then
                If lblOutletTitle.InnerText = "Outlet" Then
                    RunScript("ShowError('Warning','Please enter a valid outlet')")
                Else
                    RunScript("ShowError('Warning','Please enter a valid department')")
                End If

                Exit Sub
            End If
            If txtrequest.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Requested by must be entered');", False)
                _genFun.RunScript(Me, "$('#txtrequest').focus();", False)
                Exit Sub
            End If
            If txtatken.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning','Taken by must be entered');", False)
                _genFun.RunScript(Me, "$('#txtatken').focus();", False)
                Exit Sub
            End If


            ' In S mode with a single patient, the chart-in check runs on the posted ID at save
            ' time, not only at lookup, and SaveChartIssue checks it once more.
            If hdnedit.Value = "S" Then
                If selsingle.Checked Then
                    Dim chrtIn As DataTable = New DataTable()
                    chrtIn = OPChartIssueBLL.CheckChartin(txtPatientID.Text.Trim)
                    If (chrtIn.Rows.Count > 0) Then
                        RunScript("ShowError('Warning','Record is not available in chart room')")
                        Exit Sub
                    End If
                End If
                ' On success, the form is cleared, the date label is reset from the chart date and
                ' a click on New is queued on the client.
                If SaveChartIssue() = True Then
                    clear()
                    Dim chartDate As Date = OPChartIssueBLL.GetChartDate()
                    chtdate.InnerText = chartDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    RunScript("ShowError('Info','Data saved successfully')")
                    _genFun.RunScript(Me, "$('#BtnNew').click();", False)
                Else
                    RunScript("ShowError('Error','Data cannot be saved')")
                End If
            ElseIf hdnedit.Value = "E" Then
                ' A cancelled issue cannot be edited; the C flag was stored by LoadChart.
                If hdnrrcancel.Value = "C" Then
                    RunScript("ShowError('Warning','Chart already cancelled cannot edit')")

                ElseIf (UpdateChartIssue()) Then
                    clear()
                    Dim chartDate As Date = OPChartIssueBLL.GetChartDate()
                    chtdate.InnerText = chartDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    RunScript("ShowError('Info','Data updated successfully')")
                Else
                    RunScript("ShowError('Error','Data cannot be updated')")

                End If
            ElseIf hdnedit.Value = "D" Then
                ' This branch runs when the hidden mode posts back as D, and as with edit,
                ' cancelled issues are refused.
                If hdnrrcancel.Value = "C" Then
                    RunScript("ShowError('Warning','Chart already cancelled, Cannot delete')")

                ElseIf DeleteChartIssue() Then
                    clear()
                    ' Save is disabled after a delete so the cleared form is not submitted again
                    ' straight away.
                    btSave.Disabled = True
                    Dim chartDate As Date = OPChartIssueBLL.GetChartDate()
                    chtdate.InnerText = chartDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                    RunScript("ShowError('Info','Data deleted successfully')")

                Else
                    RunScript("ShowError('Error','Data cannot be deleted')")
                End If
            End If
            If selsingle.Checked Then
                RunScript("$('#selsingle').click();", True)
            Else
                RunScript("$('#selmultiple').click();", True)
            End If
            ' Runs after every mode branch, success or not, returning the page to S mode with an
            ' empty patient list. Its clear call also sets the date label to today's date from the
            ' server clock.
            BtnNew_ServerClick(sender, e)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' The message verb follows the mode: E gives updated, D gives deleted, and anything
            ' else gives saved.
            RunScript("ShowError('Error','Data cannot be " & If(hdnedit.Value = "E", "updated", If(hdnedit.Value = "D", "deleted", "saved")) & "')")
        End Try
    End Sub
    ''' <summary>
    ''' Empties only the issue fields and resets the date and time labels. Patient ID, hidden mode,
    ''' hidden keys and the patient list are reset by BtnNew_ServerClick.
    ''' </summary>
    Private Sub clear()
        txtoutlet.Value = ""
        txtrequest.Value = ""
        txtatken.Value = ""
        txtDescription.Value = ""
        divimgSearch.Visible = True
        chtdate.InnerText = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        chtTime.InnerText = DateTime.Now.ToString("hh:mm tt", CultureInfo.InvariantCulture)

    End Sub
    ''' <summary>
    ''' Inserts new issues in S mode. Single mode writes one record for the typed patient, and
    ''' multiple mode writes one record per repeater row, all sharing the same outlet, requester,
    ''' taker and description. The audit DTO is passed empty. If neither radio is checked, or an
    ''' exception is caught and logged, the function falls through and returns False, the Boolean
    ''' default.
    ''' </summary>
    Private Function SaveChartIssue() As Boolean
        Dim auditTrail As ApplogDto = New ApplogDto()
        Dim OpChartInCheck As DataTable = New DataTable()
        Try
            If selsingle.Checked = True Then
                Dim OpChartIssue As MRDChartIssueDto = New MRDChartIssueDto()

                ' A chart-in row for the patient stops the save with a warning and False before
                ' anything is written.
                OpChartInCheck = OPChartIssueBLL.CheckChartin(txtPatientID.Text.Trim)
                If (OpChartInCheck.Rows.Count > 0) Then
                    RunScript("ShowError('Warning','Record is not available in chart room')")
                    Return False
                End If


                OpChartIssue.PTNO = txtPatientID.Text.Trim()
                OpChartIssue.RRCDESC = txtDescription.Value
                ' An empty cancel flag marks the issue as active; LoadChart treats only C as
                ' cancelled.
                OpChartIssue.RRCCANCEL = ""
                OpChartIssue.USCODE = Session("UserCode").ToString
                ' The date is built as in UpdateChartIssue: the displayed chart date plus the
                ' current time of day.
                _genFun.ConvertToDate(chtdate.InnerText & " " & TimeOfDay.ToString("hh:mm:ss tt"), OpChartIssue.RRDDATE, "dd/MM/yyyy hh:mm:ss tt")
                OpChartIssue.RRCREQBY = txtrequest.Value
                OpChartIssue.RRCCHATOUTSTATUS = "Y"
                OpChartIssue.OUCODE = hdnoucode.Value
                OpChartIssue.RRCTAKEN = txtatken.Value
                OpChartIssue.RRCMHCODE = Session("HoCode").ToString()

                BtnNew.Disabled = False
                Return OPChartIssueBLL.SaveChartIssue(OpChartIssue, auditTrail, hdnedit.Value)
            ElseIf selmultiple.Checked = True Then

                Dim success As Boolean = True
                Dim OpChartIssue As MRDChartIssueDto
                ' Each row's patient number comes from the hidden field in the repeater item,
                ' which is where the list is kept between postbacks. Chart-in status for these
                ' numbers was checked when each was added in btnAdd_ServerClick.
                For i As Integer = 0 To rptPatientDetails.Items.Count - 1

                    OpChartIssue = New MRDChartIssueDto()

                    OpChartIssue.PTNO = CType(rptPatientDetails.Items(i).FindControl("hdnPatientID"), HtmlInputHidden).Value.Trim()
                    OpChartIssue.RRCDESC = txtDescription.Value
                    OpChartIssue.RRCCANCEL = ""
                    OpChartIssue.USCODE = Session("UserCode").ToString
                    _genFun.ConvertToDate(chtdate.InnerText & " " & TimeOfDay.ToString("hh:mm:ss tt"), OpChartIssue.RRDDATE, "dd/MM/yyyy hh:mm:ss tt")
                    OpChartIssue.RRCREQBY = txtrequest.Value
                    OpChartIssue.RRCCHATOUTSTATUS = "Y"
                    OpChartIssue.OUCODE = hdnoucode.Value
                    OpChartIssue.RRCTAKEN = txtatken.Value
                    OpChartIssue.RRCMHCODE = Session("HoCode").ToString()
                    BtnNew.Disabled = False

                    ' And evaluates both sides, so every row is saved even after one fails, and
                    ' the result is False if any save failed. With three rows where the second
                    ' fails, success goes True, False, then True And False = False, while rows one
                    ' and three are still written.
                    success = OPChartIssueBLL.SaveChartIssue(OpChartIssue, auditTrail, hdnedit.Value) And success

                Next
                Return success
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Function
    ''' <summary>
    ''' Page method with three outcomes. It returns "E" when CheckPtno answers N for the number and
    ''' branch. It returns an HTML table of ID, age/gender, name, date of birth and address when the
    ''' patient is found. It returns Nothing when no patient row exists.
    ''' </summary>
    <WebMethod()> _
    Public Shared Function PatientDetails(paramData As Dictionary(Of String, String)) As String

        Dim PatientBLL As New PatientBLL()
        Dim dtPat As New DataTable()
        Dim strPatientPanel As String = ""
        Dim _genFun As GenFunction = New GenFunction()
        Dim strage As String = ""
        Dim registered As String
        Dim PaNo As String = ""
        Dim chartInBll As MRDChartInBLL = New MRDChartInBLL()
        PaNo = PatientBLL.PatientNumberConvert(paramData("ptno"))
        dtPat = PatientBLL.GetPatientById(PaNo, "", "", "", "")
        ' The registration check comes before the row count, so an unregistered number returns "E"
        ' even when the patient table has a row.
        registered = chartInBll.CheckPtno(PaNo, paramData("hocode"))
        If registered = "N" Then
            Return "E"
        End If

        If dtPat.Rows.Count > 0 Then
            'To display the patient details in a div
            strPatientPanel = ""
            strPatientPanel += "<div width='100%'>"
            strPatientPanel += "<table width='100%' class='CommonTable  TableData' style='background-color: rgb(240, 240, 240);margin-top: 0px;'>"
            strPatientPanel += "<tbody><tr>"
            strPatientPanel += "<td  class='style1'>Patient ID</td>"
            strPatientPanel += "<td style='font-weight:bold;'>" + dtPat.Rows(0).Item("pt_no").ToString() + "</td>"
            strPatientPanel += "<td>Age / Gender</td>"
            ' Val turns empty or non-numeric text into 0, so those parts are skipped. Year 34,
            ' month 0 and day 5 give "34Y5D", and the separator and gender then make "34Y5D/
            ' Female". With every part zero, only the gender remains.
            If Val(dtPat.Rows(0).Item("ptn_YearAge").ToString()) > 0 Then
                strage += dtPat.Rows(0).Item("ptn_YearAge").ToString + "Y"
            End If
            If Val(dtPat.Rows(0).Item("ptn_MonthAge").ToString()) > 0 Then
                strage += dtPat.Rows(0).Item("ptn_MonthAge").ToString + "M"
            End If
            If Val(dtPat.Rows(0).Item("ptn_Dayage").ToString()) > 0 Then
                strage += dtPat.Rows(0).Item("ptn_Dayage").ToString + "D"
            End If
            If strage <> "" Then
                strage += "/ "
            End If
            ' Only M, F and T are mapped; any other code, including empty, shows Other.
            If dtPat.Rows(0).Item("ptc_Sex").ToString() = "M" Then
                strage += "Male"
            Else
                If dtPat.Rows(0).Item("ptc_Sex").ToString() = "F" Then
                    strage += "Female"
                Else
                    If dtPat.Rows(0).Item("ptc_Sex").ToString() = "T" Then
                        strage += "Transgender"
                    Else
                        strage += "Other"
                    End If
                End If
            End If

            strPatientPanel += "<td><strong> " & strage & "</strong></td>"
            strPatientPanel += "</tr>"

            strPatientPanel += "<tr>"
            strPatientPanel += "<td width='10%'>Patient Name</td>"
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_PTNAME"))) Then
                ' The name is proper-cased and HTML-encoded before it goes into the markup.
                strPatientPanel += "<td width='37%'><strong>" + System.Net.WebUtility.HtmlEncode(StrConv(dtPat.Rows(0).Item("PTC_PTNAME").ToString(), VbStrConv.ProperCase)) + "</strong></td>"
            Else
                strPatientPanel += "<td width='37%'><strong></strong></td>"
            End If

            strPatientPanel += "<td>DOB</td>"
            If Not IsDBNull(dtPat.Rows(0).Item("PTD_DOB")) Then
                strPatientPanel += " <td><strong>" + _genFun.GetDateString(CDate(dtPat.Rows(0).Item("PTD_DOB")), "dd/MM/yyyy") + "</strong></td>"
            Else
                strPatientPanel += " <td><strong></strong></td>"
            End If
            strPatientPanel += "</tr>"

            strPatientPanel += " <tr>"
            Dim strAddress As String = ""
            strPatientPanel += "<td class='style1'>Address</td>"
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_LOADD1"))) Then
                strAddress = strAddress & dtPat.Rows(0).Item("PTC_LOADD1")
            End If
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_LOADD2"))) Then
                If (strAddress <> "") Then
                    strAddress = strAddress + ", "
                End If
                strAddress = strAddress & dtPat.Rows(0).Item("PTC_LOADD2")
            End If
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_LOADD3"))) Then
                If (strAddress <> "") Then
                    strAddress = strAddress + ", "
                End If
                strAddress = strAddress & dtPat.Rows(0).Item("PTC_LOADD3")
            End If
            ' A non-empty address spans the remaining three columns, HTML-encoded; an empty one
            ' gets a single blank cell.
            If (strAddress <> "") Then
                strPatientPanel += " <td colspan='3'><strong>" + System.Net.WebUtility.HtmlEncode(strAddress) + "</strong></td>"
            Else
                strPatientPanel += " <td><strong></strong></td>"
            End If
            strPatientPanel += "</tr>"
            strPatientPanel += "</tbody></table></div>"


            Return strPatientPanel
        End If
    End Function
    ''' <summary>
    ''' Resets the form to a new issue. It clears fields and the patient panel, re-enables the
    ''' patient box and multiple mode, disables Delete, clears the cancelled note, sets mode S,
    ''' re-clicks the current radio and empties the patient list.
    ''' </summary>
    Protected Sub BtnNew_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNew.ServerClick
        clear()
        selmultiple.Disabled = False
        txtPatientID.Enabled = True
        txtPatientID.Text = ""
        _genFun.RunScript(Me, "$('#txtPatientID').val('');", True)
        DivPatinfo.InnerHtml = ""
        btDelete.Enabled = False
        rrcanc.InnerText = ""
        hdnedit.Value = "S"
        If selsingle.Checked Then
            _genFun.RunScript(Me, "$('#selsingle').click();", False)
        Else
            _genFun.RunScript(Me, "$('#selmultiple').click();", False)
        End If
        ' Binding Nothing removes every row, so the multiple-mode list starts empty.
        rptPatientDetails.DataSource = Nothing
        rptPatientDetails.DataBind()
        txtPatientID.Focus()
    End Sub


    ''' <summary>
    ''' Server-side counterpart of PatientDetails used by LoadChart. It builds the same panel into
    ''' DivPatinfo, prints the passed number rather than the row's pt_no and does no registration
    ''' check. When no row is found, the panel keeps its previous content.
    ''' </summary>
    Private Sub PatientDetailsSearch(ByVal Ptno As String)

        Dim PatientBLL As New PatientBLL()
        Dim dtPat As New DataTable()
        Dim strPatientPanel As String = ""
        Dim strage As String = ""
        dtPat = PatientBLL.GetPatientById(Ptno, "", "", "", "")
        If dtPat.Rows.Count > 0 Then
            'To display the patient details in a div
            strPatientPanel = ""
            strPatientPanel += "<div width='100%'>"
            strPatientPanel += "<table width='100%' class='CommonTable  TableData' style='background-color: rgb(240, 240, 240);margin-top: 0px;'>"
            strPatientPanel += "<tbody><tr>"
            strPatientPanel += "<td  class='style1'>Patient ID</td>"
            strPatientPanel += "<td>" & Ptno & "</td>"
            strPatientPanel += "<td >Age / Gender</td>"
            ' Same age/gender rule as in PatientDetails, giving e.g. "34Y5D/ Female".
            If Val(dtPat.Rows(0).Item("ptn_YearAge").ToString()) > 0 Then
                strage += dtPat.Rows(0).Item("ptn_YearAge").ToString + "Y"
            End If
            If Val(dtPat.Rows(0).Item("ptn_MonthAge").ToString()) > 0 Then
                strage += dtPat.Rows(0).Item("ptn_MonthAge").ToString + "M"
            End If
            If Val(dtPat.Rows(0).Item("ptn_Dayage").ToString()) > 0 Then
                strage += dtPat.Rows(0).Item("ptn_Dayage").ToString + "D"
            End If
            If strage <> "" Then
                strage += "/ "
            End If
            If dtPat.Rows(0).Item("ptc_Sex").ToString() = "M" Then
                strage += "Male"
            Else
                If dtPat.Rows(0).Item("ptc_Sex").ToString() = "F" Then
                    strage += "Female"
                Else
                    If dtPat.Rows(0).Item("ptc_Sex").ToString() = "T" Then
                        strage += "Transgender"
                    Else
                        strage += "Other"
                    End If
                End If
            End If
            strPatientPanel += "<td><strong> " & strage & "</strong></td>"
            strPatientPanel += "</tr>"
            strPatientPanel += "<tr>"
            strPatientPanel += "<td width='10%'>Patient Name</td>"
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_PTNAME"))) Then
                strPatientPanel += "<td width='37%'><strong>" + System.Net.WebUtility.HtmlEncode(StrConv(dtPat.Rows(0).Item("PTC_PTNAME").ToString(), VbStrConv.ProperCase)) + "</strong></td>"
            Else
                strPatientPanel += "<td width='37%'><strong></strong></td>"
            End If

            strPatientPanel += "<td>DOB</td>"
            If Not IsDBNull(dtPat.Rows(0).Item("PTD_DOB")) Then
                strPatientPanel += " <td><strong>" + _genFun.GetDateString(CDate(dtPat.Rows(0).Item("PTD_DOB")), "dd/MM/yyyy") + "</strong></td>"
            Else
                strPatientPanel += " <td><strong></strong></td>"
            End If
            strPatientPanel += "</tr>"

            strPatientPanel += " <tr>"
            Dim strAddress As String = ""
            strPatientPanel += "<td class='style1'>Address</td>"
            ' Same address joining as in PatientDetails, so lines "A", null and "C" give "A, C".
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_LOADD1"))) Then
                strAddress = strAddress & dtPat.Rows(0).Item("PTC_LOADD1")
            End If
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_LOADD2"))) Then
                If (strAddress <> "") Then
                    strAddress = strAddress + ", "
                End If
                strAddress = strAddress & dtPat.Rows(0).Item("PTC_LOADD2")
            End If
            If Not IsDBNull((dtPat.Rows(0).Item("PTC_LOADD3"))) Then
                If (strAddress <> "") Then
                    strAddress = strAddress + ", "
                End If
                strAddress = strAddress & dtPat.Rows(0).Item("PTC_LOADD3")
            End If
            If (strAddress <> "") Then
                strPatientPanel += " <td colspan='3'><strong>" + System.Net.WebUtility.HtmlEncode(strAddress) + "</strong></td>"
            Else
                strPatientPanel += " <td><strong></strong></td>"
            End If

            strPatientPanel += "</tr>"
            strPatientPanel += "</tbody></table></div>"
            DivPatinfo.InnerHtml = strPatientPanel

        End If
    End Sub

    ''' <summary>
    ''' Adds the typed patient to the multiple-mode list. Each add rebuilds a DataTable from the
    ''' current repeater items, appends the new patient and rebinds. An unknown number or a chart-in
    ''' row shows a warning and leaves the list unchanged.
    ''' </summary>
    Protected Sub btnAdd_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.ServerClick

        Dim Age As String = ""
        Dim strAddress As String = ""
        Dim dtPatient As DataTable = New DataTable()
        Dim strDOB As String = ""
        Dim patientBll As New PatientBLL()
        Dim dtPat As DataTable = New DataTable()
        Dim PaNo As String = ""
        Dim chrtIn As DataTable = New DataTable()
        ' Normalising the number first means the duplicate check below compares converted numbers
        ' on both sides.
        PaNo = patientBll.PatientNumberConvert(txtPatientID.Text.Trim)

        dtPat = OPChartIssueBLL.GetPatient(PaNo, Session("HoCode"))

        If dtPat.Rows.Count > 0 Then
            chrtIn = OPChartIssueBLL.CheckChartin(PaNo)
            If (chrtIn.Rows.Count > 0) Then
                RunScript("ShowError('Warning','Record is not available in chart room')")
                Exit Sub
            End If

            txtPatientID.Text = PaNo
            txtPatientID.Focus()
            Dim dt As DataTable = New DataTable()
            dt.Columns.Add("SLNO")
            dt.Columns.Add("Patient_ID")
            dt.Columns.Add("Patient_Name")
            dt.Columns.Add("AGE_GENDER")
            dt.Columns.Add("DOB")
            dt.Columns.Add("Address")
            Dim Address As String
            Dim rowAge As String
            Dim DOB As String
            Dim ptName As String
            Dim PatientNo As String
            ' Existing rows are copied in order. If any row already holds the converted number,
            ' the add stops with a warning before rebinding, so the repeater keeps its previous
            ' rows.
            For i = 0 To rptPatientDetails.Items.Count - 1
                PatientNo = CType(rptPatientDetails.Items(i).FindControl("hdnPatientID"), HtmlInputHidden).Value.Trim()
                ptName = CType(rptPatientDetails.Items(i).FindControl("hdnPatientname"), HtmlInputHidden).Value.Trim()
                rowAge = CType(rptPatientDetails.Items(i).FindControl("hdnAGE"), HtmlInputHidden).Value.Trim()
                DOB = CType(rptPatientDetails.Items(i).FindControl("hdnDOB"), HtmlInputHidden).Value.Trim()
                Address = CType(rptPatientDetails.Items(i).FindControl("hdnAddress"), HtmlInputHidden).Value.Trim()
                If (PatientNo = PaNo) Then
                    RunScript("ShowError('Warning','This patient already added');")

                    txtPatientID.Text = PaNo
                    txtPatientID.Focus()
                    Exit Sub
                End If
                dt.Rows.Add("", PatientNo, ptName, rowAge, DOB, Address)
            Next

            ' The patient is read again, and this copy's first row feeds the new list entry.
            dtPatient = OPChartIssueBLL.GetPatient(PaNo, Session("HoCode"))
            ' Unlike the panels, each age part here is followed by a space, so 34 years and 5 days
            ' give "34Y 5D / Female".
            If Val(dtPatient.Rows(0).Item("ptn_YearAge").ToString()) > 0 Then
                Age += dtPatient.Rows(0).Item("ptn_YearAge").ToString + "Y "
            End If
            If Val(dtPatient.Rows(0).Item("ptn_MonthAge").ToString()) > 0 Then
                Age += dtPatient.Rows(0).Item("ptn_MonthAge").ToString + "M "
            End If
            If Val(dtPatient.Rows(0).Item("ptn_Dayage").ToString()) > 0 Then
                Age += dtPatient.Rows(0).Item("ptn_Dayage").ToString + "D "
            End If
            If Age <> "" Then
                Age += "/ "
            End If
            If dtPatient.Rows(0).Item("ptc_Sex").ToString() = "M" Then
                Age += "Male"
            Else
                If dtPatient.Rows(0).Item("ptc_Sex").ToString() = "F" Then
                    Age += "Female"
                Else
                    If dtPatient.Rows(0).Item("ptc_Sex").ToString() = "T" Then
                        Age += "Transgender"
                    Else
                        Age += "Other"
                    End If
                End If
            End If
            If Not IsDBNull((dtPatient.Rows(0).Item("PTD_DOB"))) Then
                strDOB = _genFun.GetDateString(CDate(dtPatient.Rows(0).Item("PTD_DOB")), "dd/MM/yyyy")
            End If
            If Not IsDBNull((dtPatient.Rows(0).Item("PTC_LOADD1"))) Then
                strAddress = strAddress & dtPatient.Rows(0).Item("PTC_LOADD1")
            End If
            If Not IsDBNull((dtPatient.Rows(0).Item("PTC_LOADD2"))) Then
                If (strAddress <> "") Then
                    strAddress = strAddress + ", "
                End If
                strAddress = strAddress & dtPatient.Rows(0).Item("PTC_LOADD2")
            End If
            If Not IsDBNull((dtPatient.Rows(0).Item("PTC_LOADD3"))) Then
                If (strAddress <> "") Then
                    strAddress = strAddress + ", "
                End If
                strAddress = strAddress & dtPatient.Rows(0).Item("PTC_LOADD3")
            End If
            ' SLNO is left empty for every row, both copied and new.
            dt.Rows.Add("", dtPatient.Rows(0).Item("pt_no").ToString(), dtPatient.Rows(0).Item("ptc_ptname").ToString(), Age, strDOB, strAddress)

            ' The table always holds at least the new row, so this rebinds with the full list and
            ' empties the ID box for the next number.
            If dt.Rows.Count > 0 Then
                If dt.Rows(0)("Patient_ID").ToString <> "" Then
                    txtPatientID.Text = ""
                    rptPatientDetails.DataSource = dt
                    rptPatientDetails.DataBind()
                Else
                    rptPatientDetails.DataSource = Nothing
                    rptPatientDetails.DataBind()
                End If
            End If
            txtPatientID.Focus()
        Else
            RunScript("ShowError('Warning','Patient id is invalid');")
            txtPatientID.Focus()
        End If
    End Sub
    ''' <summary>
    ''' For DeleteRow, rebuilds the list without rows whose hidden patient ID equals the command
    ''' argument. Because btnAdd_ServerClick refuses duplicates, this normally removes one row. When
    ''' the last row goes, binding Nothing empties the list.
    ''' </summary>
    Protected Sub rptPatientDetails_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles rptPatientDetails.ItemCommand
        If e.CommandName = "DeleteRow" Then
            Dim dt As DataTable = New DataTable()
            dt.Columns.Add("SLNO")
            dt.Columns.Add("Patient_ID")
            dt.Columns.Add("Patient_Name")
            dt.Columns.Add("AGE_GENDER")
            dt.Columns.Add("DOB")
            dt.Columns.Add("Address")


            Dim Address As String
            Dim PatientNo As String
            Dim ptName As String
            For i = 0 To rptPatientDetails.Items.Count - 1
                If (CType(rptPatientDetails.Items(i).FindControl("hdnPatientID"), HtmlInputHidden).Value <> e.CommandArgument.ToString()) Then

                    PatientNo = CType(rptPatientDetails.Items(i).FindControl("hdnPatientID"), HtmlInputHidden).Value.Trim()
                    ptName = CType(rptPatientDetails.Items(i).FindControl("hdnPatientname"), HtmlInputHidden).Value.Trim()
                    Dim Age As String = CType(rptPatientDetails.Items(i).FindControl("hdnAGE"), HtmlInputHidden).Value.Trim()
                    Dim DOB As String = CType(rptPatientDetails.Items(i).FindControl("hdnDOB"), HtmlInputHidden).Value.Trim()
                    Address = CType(rptPatientDetails.Items(i).FindControl("hdnAddress"), HtmlInputHidden).Value.Trim()
                    dt.Rows.Add("", PatientNo, ptName, Age, DOB, Address)
                End If
            Next
            If dt.Rows.Count > 0 Then

                rptPatientDetails.DataSource = dt
                rptPatientDetails.DataBind()
            Else
                rptPatientDetails.DataSource = Nothing
                rptPatientDetails.DataBind()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Picks the label for the outlet field from the MRD settings: Department when
    ''' DirectChartIssueOnly is True, otherwise Outlet. btnadvsav_ServerClick compares this text
    ''' with "Outlet" to word its warnings, so any other text gets the department messages.
    ''' </summary>
    Protected Sub LoadOutletListType()

        Try
            Dim settingsBll As MRDSettingsBLL = New MRDSettingsBLL()
            Dim mrdSettings As MRDSettingsDto = New MRDSettingsDto()
            mrdSettings = settingsBll.GetMRDSettngs()

            If mrdSettings.DirectChartIssueOnly = True Then
                lblOutletTitle.InnerText = "Department"
            Else
                lblOutletTitle.InnerText = "Outlet"
            End If
        Catch ex As Exception
            ' On failure, the error is logged and shown, and the label keeps the text the markup
            ' gave it.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error',' Failed to load outlet title.');")
        End Try
    End Sub
#End Region

End Class
