Imports System.IO
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.Hosting
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports MySqlConnector

''' <summary>Runs in the site's own AppDomain (ApplicationHost), where FormsAuthentication reads the
''' site's Web.config.</summary>
Public Class SiteDomain
    Inherits MarshalByRefObject

    ''' <summary>A forms cookie made the way Login.rbConferma_Click makes one after a successful check.</summary>
    Public Function AuthCookie(UserData As String) As String
        Dim Ticket = New FormsAuthenticationTicket(1, "test", Now, Now.AddHours(24), False, UserData)
        Return FormsAuthentication.FormsCookieName & "=" & FormsAuthentication.Encrypt(Ticket)
    End Function

    ''' <summary>The HTML of a page, at ~/Test.aspx, whose Load calls MetodiAccessori.OpenWindows(Me, Url).</summary>
    Public Function OpenWindowsPage(Url As String) As String
        Dim Output As New StringWriter
        Dim Context As New HttpContext(New SimpleWorkerRequest("Test.aspx", "", Output))
        HttpContext.Current = Context
        Dim Page As New Page With {.AppRelativeVirtualPath = "~/Test.aspx"}
        AddHandler Page.Init, Sub() Page.Controls.Add(New HtmlForm)
        AddHandler Page.Load, Sub() Call New MetodiAccessori().OpenWindows(Page, Url)
        Page.ProcessRequest(Context)
        Context.Response.Flush()
        Return Output.ToString()
    End Function
End Class

''' <summary>The running site (SITE_URL), its folder, and the forms cookie of a signed-in user.</summary>
Public Class Site
    Public Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Shared ReadOnly Folder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src"))

    Public Shared ReadOnly Domain As New Lazy(Of SiteDomain)(
        Function()
            File.Copy(GetType(SiteDomain).Assembly.Location, Path.Combine(Folder, "bin", "MCronoWEB.Tests.dll"), True)
            Return CType(ApplicationHost.CreateApplicationHost(GetType(SiteDomain), "/", Folder), SiteDomain)
        End Function)
    Private Shared ReadOnly DataLoaded As New Lazy(Of Boolean)(AddressOf LoadData)

    ''' <summary>Loads the tests' own rows (data.sql) once, as the user that run.sh creates.</summary>
    Public Shared Sub EnsureData()
        Dim Loaded = DataLoaded.Value
    End Sub

    Private Shared Function LoadData() As Boolean
        Using cn = New MySqlConnection("Server=127.0.0.1;Database=DB__TPPos;User ID=sa;Password=Crono.Pos26"),
              cmd = New MySqlCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.sql")), cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        Return True
    End Function

    Private Shared ReadOnly Client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .UseCookies = False})

    Public Shared Function Send(Method As HttpMethod, Page As String, Cookie As String, Optional Form As IDictionary(Of String, String) = Nothing) As HttpResponseMessage
        Dim Request = New HttpRequestMessage(Method, Url & "/" & Page)
        If Cookie IsNot Nothing Then Request.Headers.Add("Cookie", Cookie)
        If Form IsNot Nothing Then Request.Content = New FormUrlEncodedContent(Form)
        Return Client.SendAsync(Request).Result
    End Function

    ''' <summary>The page's HTML after a GET.</summary>
    Public Shared Function GetPage(Page As String, Optional Cookie As String = Nothing) As String
        Using r = Send(HttpMethod.Get, Page, Cookie)
            Return r.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
        End Using
    End Function

    ''' <summary>Posts the page back as the browser does: its hidden state fields plus Fields.</summary>
    Public Shared Function PostBack(Page As String, Html As String, Fields As IDictionary(Of String, String), Optional Cookie As String = Nothing) As String
        Dim Form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "name=""(__\w+)""[^>]*value=""([^""]*)""")
            Form(m.Groups(1).Value) = HttpUtility.HtmlDecode(m.Groups(2).Value)
        Next
        For Each f In Fields
            Form(f.Key) = f.Value
        Next
        Using r = Send(HttpMethod.Post, Page, Cookie, Form)
            Return r.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
        End Using
    End Function
End Class
