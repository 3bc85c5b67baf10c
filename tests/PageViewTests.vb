Imports Xunit
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Net
Imports System.Net.Http

' The page opens after sign-in, and the outlets it offers.
<Collection("site")>
Public Class PageViewTests
    <Fact>
    Public Sub PageOpensAfterSignInWithTheChartDateAndTheSettingsLabel()
        Dim site As SiteClient = New SiteClient()
        ' Before SignIn the session has no user, so the page request ends at the sign-in form.
        Dim html As String = site.Get("/MRD/ChartIssue.aspx")
        Assert.Contains("Sign-in stand-in", html)
        site.SignIn()
        html = site.Get("/MRD/ChartIssue.aspx")
        ' The chart date, shown as dd/MM/yyyy, is the database's current_date, so this holds while
        ' the database and the test machine agree on the day.
        Assert.Matches("id=""chtdate""[^>]*>" & Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "<", html)
        Assert.Contains(">Outlet</label>", html)
        Assert.Equal("S", site.Fields("hdnedit"))
        Try
            ' Finally restores the flag, since tests of the shared site collection that follow
            ' expect the Outlet label.
            TestDb.Scalar("UPDATE mrd_settings SET direct_chart_issue_only = true")
            Assert.Contains(">Department</label>", site.Get("/MRD/ChartIssue.aspx"))
        Finally
            TestDb.Scalar("UPDATE mrd_settings SET direct_chart_issue_only = false")
        End Try
    End Sub

    ' scripts/test.sh serves the site from a folder that only its owner can read, as a private checkout is.
    <Fact>
    Public Sub PageScriptAndImageAreServedFromAPrivateFolder()
        For Each pair As String() In {New String() {"/Scripts/jquery.min.js", "application/javascript"}, New String() {"/Img/clear.png", "image/png"}}
            ' Each pair is a path and the media type it must be served with.
            Dim response As HttpResponseMessage = New HttpClient().GetAsync(SiteClient.BaseUrl & pair(0)).Result
            Assert.Equal(HttpStatusCode.OK, response.StatusCode)
            Assert.Equal(pair(1), response.Content.Headers.ContentType.MediaType)
        Next
    End Sub

    <Fact>
    Public Sub OutletsOfTheHospitalOnly()
        ' ON CONFLICT DO NOTHING lets the test run again on the same database.
        TestDb.Scalar("INSERT INTO hospital (ho_code, hoc_name) VALUES ('2', 'Second Hospital') ON CONFLICT DO NOTHING")
        TestDb.Scalar("INSERT INTO outlet (ou_code, ho_code, ouc_desc) VALUES ('H2W', '2', 'Second Ward') ON CONFLICT DO NOTHING")
        ' The result maps ou_code to description; outlet H2W of hospital 2 must not appear for
        ' hospital 1.
        Dim outlets As Dictionary(Of String, String) = OP_ChartIssue.GetOutlets(New Dictionary(Of String, String) From {{"hocode", "1"}})
        Assert.Equal("Out Patient Department", outlets("OPD"))
        Assert.Equal("Casualty", outlets("CAS"))
        Assert.False(outlets.ContainsKey("H2W"))
    End Sub
End Class
