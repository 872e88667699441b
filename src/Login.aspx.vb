Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports System.Web.Security

Imports Telerik.Web.UI

Imports Crono.DB.SqlServer
Imports Crono.Settings

''' <summary>
''' Handles sign-in: the confirm click clears the session, then AuthenticateUser checks site
''' activation and the user's credentials, and only on success issues a forms-authentication cookie
''' and redirects. Activation compares the ApplicationID setting with an encoded form of the serial
''' number of the volume holding the site root. AuthenticateUser fills the page-level _Utente, whose
''' ID the click handler then puts into the ticket, so it must run first. Every failure is shown
''' through the dialog controls, except exceptions, which are only logged.
''' </summary>
Public Class Login
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Lives only as long as this page instance, so it is rebuilt on every request and never
    ''' carries a user across postbacks.
    ''' </summary>
    Private _Utente As New Utenti.Utente

    '---------------------------------------------------------------------------------------------
    'Validazione utente
    '---------------------------------------------------------------------------------------------
    Private Function AuthenticateUser() As Boolean
        ' Starts False so every path that does not reach the password match, including an
        ' exception, returns False.
        Dim bAuth As Boolean = False

        'Verifica che non ci siano messaggi di log in sospeso
        Session.Item("NDCLog") = String.Empty

        Try
            ' Indexing the mapped root path at 0 takes its first character, the drive letter, e.g.
            ' "C" from "C:\inetpub\site".
            Dim OS_Drive As String = Crono.Shared.Processes.GetVolumeSerialNumber(Server.MapPath("~")(0))
            OS_Drive = Crono.Shared.extEncrypt.Encode(OS_Drive, "ENCRYPTION_KEY_PLACEHOLDER")

            ' An empty setting always fails activation; otherwise the setting must match the
            ' encoded serial exactly, case included.
            If (String.IsNullOrWhiteSpace(My.Settings.ApplicationID) OrElse Not (My.Settings.ApplicationID.Equals(OS_Drive, StringComparison.InvariantCulture))) Then
                ' Both values are logged so the configured setting can be compared with the one
                ' computed on this server.
                Crono.Shared.Logs.Log.WriteLog(Crono.Shared.Logs.Log.LevelType.Fatal, Crono.Shared.Logs.Log.LoggerType.AppLog, String.Format("ApplicationID: {0}", My.Settings.ApplicationID), Nothing, Nothing)
                Crono.Shared.Logs.Log.WriteLog(Crono.Shared.Logs.Log.LevelType.Fatal, Crono.Shared.Logs.Log.LoggerType.AppLog, String.Format("VolumeSN: {0}", OS_Drive), Nothing, Nothing)

                lblDlgMsg.Text = "Attenzione: il sito NON è stato attivato."
                imgDlgMsg.ImageUrl = "~/Images/Dialogs/Error48.png"
                rwDlgMsg.VisibleOnPageLoad = True
            Else
                Using dbUtenti As New Utenti(My.Settings.DBParams)
                    _Utente.SetDefault()

                    ' A name with no match comes back as -1, which is tested next.
                    _Utente.ID = dbUtenti.GetItemID(txtUserName.Text.Trim)

                    If _Utente.ID.Equals(-1) Then
                        ' Unknown user and wrong password show the same message.
                        lblDlgMsg.Text = "Utente o password NON corretti."
                        imgDlgMsg.ImageUrl = "~/Images/Dialogs/Error48.png"
                        rwDlgMsg.VisibleOnPageLoad = True
                    Else
                        ' Replaces the default object with the stored record, including its
                        ' password.
                        _Utente = dbUtenti.GetItem(_Utente.ID)

                        ' Both sides are compared ordinally and case-sensitively; only the typed
                        ' value is trimmed.
                        If _Utente.Password.Equals(txtUserPwd.Text.Trim) Then
                            bAuth = True
                        Else
                            bAuth = False
                            lblDlgMsg.Text = "Utente o password NON corretti."
                            imgDlgMsg.ImageUrl = "~/Images/Dialogs/Error48.png"
                            rwDlgMsg.VisibleOnPageLoad = True
                        End If
                    End If
                End Using
            End If

        Catch ex As Exception
            bAuth = False
            Crono.Shared.Logs.Log.WriteLog(Crono.Shared.Logs.Log.LevelType.Error, Crono.Shared.Logs.Log.LoggerType.ErrorLog, Nothing, ex, Nothing)

        End Try

        Return bAuth
    End Function

    '---------------------------------------------------------------------------------------------
    'Verifica i dati utente
    '---------------------------------------------------------------------------------------------
    Protected Sub rbConferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rbConferma.Click

        ' Session values from any previous login are dropped before the check runs.
        Session.Clear()

        If AuthenticateUser() Then
            ' User data has the form "ID|language", e.g. "42|it" for user 42 on an Italian culture
            ' thread.
            Dim _UserData As String = _Utente.ID.ToString & "|" & System.Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName
            ' Ticket version 1, valid 24 hours from now, non-persistent.
            Dim _AuthTicket = New FormsAuthenticationTicket(1, txtUserName.Text.Trim, Now, Now.AddHours(24), False, _UserData)
            Dim _EncTicket As String = FormsAuthentication.Encrypt(_AuthTicket)
            Dim _Cookie = New HttpCookie(FormsAuthentication.FormsCookieName, _EncTicket)
            _Cookie.HttpOnly = True
            _Cookie.Secure = FormsAuthentication.RequireSSL
            Response.Cookies.Add(_Cookie)
            ' Passing False lets the page finish without aborting the thread; the target is the
            ' ReturnUrl or the configured default page.
            Response.Redirect(FormsAuthentication.GetRedirectUrl(txtUserName.Text.Trim, False), False)
        End If

    End Sub

    '---------------------------------------------------------------------------------------------
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not IsPostBack Then
            _Utente.SetDefault()

            txtUserName.Focus()
        End If

    End Sub

End Class
