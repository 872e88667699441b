Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports Xunit

Public Class LoginTests

    <Fact>
    Public Sub Confirm_StopsAtActivationCheck_AndLogsIt()
        ' Only lines added after this count are checked, so earlier runs' entries in AppLog.log
        ' cannot satisfy the asserts; a missing file counts as 0 lines.
        Dim LogFile = Path.Combine(Site.Folder, "AppLog.log")
        Dim Before = If(File.Exists(LogFile), File.ReadAllLines(LogFile).Length, 0)

        ' PostBack copies the GET page's hidden __ fields, so the site treats the request as a
        ' postback; posting rbConferma with its caption is how a browser reports that this button
        ' was clicked.
        Dim Html = Site.PostBack("Login.aspx", Site.GetPage("Login.aspx"),
            New Dictionary(Of String, String) From {{"txtUserName", "admin"}, {"txtUserPwd", "admin"}, {"rbConferma", "Conferma"}})

        ' RadWindow writes display:block only when VisibleOnPageLoad is set, so this shows the
        ' server opened the message dialog.
        Assert.Matches("<div id=""rwDlgMsg"" style=""display:block;"">", Html)
        Assert.Matches("<span id=""lblDlgMsg"">Attenzione: il sito NON è stato attivato.</span>", Html)
        Dim Lines = File.ReadAllLines(LogFile).Skip(Before).ToArray()
        Assert.Contains(Lines, Function(l) l.Contains("Fatal ApplicationID: pXgX7xR/6US8r1oSYib0Kg=="))
        Assert.Contains(Lines, Function(l) l.Contains("Fatal VolumeSN: "))
    End Sub

    <Fact>
    Public Sub SalesReports_WithoutTicket_GoesToLogin()
        ' The client neither follows redirects nor keeps cookies, so the 302 itself is seen, for a
        ' request with no forms ticket.
        Using r = Site.Send(HttpMethod.Get, "SalesReports.aspx", Nothing)
            Assert.Equal(HttpStatusCode.Found, r.StatusCode)
            Assert.Equal("/Login.aspx?ReturnUrl=%2fSalesReports.aspx", r.Headers.Location.OriginalString)
        End Using
    End Sub

End Class
