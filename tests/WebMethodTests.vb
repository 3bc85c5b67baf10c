Imports Xunit
Imports System.Collections.Generic

' The page's web methods over the database.
Public Class WebMethodTests
    ''' <summary>
    ''' Builds the argument map the web methods take, keyed "ptno" and "hocode"; each call gives a
    ''' new dictionary.
    ''' </summary>
    Private Shared Function Param(ByVal ptno As String, ByVal hocode As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"ptno", ptno}, {"hocode", hocode}}
    End Function

    <Fact>
    Public Sub GetPatientGivesTheDetailsOfARegisteredPatient()
        Dim ptno As String = NewPatient()
        ' The number is passed padded with spaces and in lower case, so the test expects the
        ' lookup to ignore both and give back the stored upper-case number.
        Dim result As Dictionary(Of String, String) = OP_ChartIssue.GetPatient(Param(" " & ptno.ToLower() & " ", "1"))
        Assert.Equal(ptno, result("ptno"))
        Assert.Equal("JOHN MATHEW", result("name"))
        Assert.Equal("Mr.", result("salu"))
        ' These values are copied from sample patient P1001 by NewPatient, so they hold only while
        ' that row is unchanged.
        Assert.Equal("46", result("year"))
        Assert.Equal("Kochi", result("address3"))
        Assert.Equal("682001", result("pincode"))
        Assert.False(result.ContainsKey("Chartin"))
    End Sub

    <Fact>
    Public Sub GetPatientSaysChartinWhenTheChartIsOut()
        Dim ptno As String = NewPatient()
        ' The open issue from NewIssue puts the patient's chart out, and the reply is then
        ' expected to carry only the "Chartin" flag, without the details.
        NewIssue(ptno)
        Dim result As Dictionary(Of String, String) = OP_ChartIssue.GetPatient(Param(ptno, "1"))
        Assert.Equal("1", result("Chartin"))
        Assert.False(result.ContainsKey("name"))
    End Sub

    <Fact>
    Public Sub GetPatientGivesZeroForAnUnknownNumberOrAnotherHospital()
        Assert.Equal("0", OP_ChartIssue.GetPatient(Param("NOSUCH", "1"))("ptno"))
        ' P1001 exists under hospital "1", so asking under "2" must fail the same way as an
        ' unknown number.
        Assert.Equal("0", OP_ChartIssue.GetPatient(Param("P1001", "2"))("ptno"))
    End Sub

    <Fact>
    Public Sub PatientDetailsGivesThePanel()
        Dim html As String = OP_ChartIssue.PatientDetails(Param("p1001", "1"))
        Assert.Contains(">P1001<", html)
        Assert.Contains("John Mathew", html)
        Assert.Contains("46Y9M1D/ Male", html)
        Assert.Contains("14/03/1980", html)
        Assert.Contains("12 Park Street, Near Bus Stand, Kochi", html)
        Dim ptno As String = NewPatient()
        ' Angle brackets in the name and first address line check that the panel HTML-encodes
        ' stored text after title-casing it.
        TestDb.Scalar("UPDATE patient SET ptc_ptname = 'ANIL <KUMAR>', ptc_loadd1 = 'Flat 3 <Rear>' WHERE pt_no = @p0", ptno)
        html = OP_ChartIssue.PatientDetails(Param(ptno, "1"))
        Assert.Contains("<strong>Anil &lt;Kumar&gt;</strong>", html)
        Assert.Contains("<strong>Flat 3 &lt;Rear&gt;, Near Bus Stand, Kochi</strong>", html)
    End Sub

    <Fact>
    Public Sub PatientDetailsGivesEForAPatientOfAnotherHospital()
        ' For another hospital, the panel method is expected to give the bare string "E" rather
        ' than HTML.
        Assert.Equal("E", OP_ChartIssue.PatientDetails(Param("P1001", "2")))
    End Sub
End Class
