''' <summary>
''' Opens a new browser window at a page-relative URL by registering a startup script under the
''' fixed key "script".
''' </summary>
Public Class MetodiAccessori

    Public Sub New()

    End Sub

    Public Sub OpenWindows(ByVal Page As System.Web.UI.Page, ByVal RelativeURL As String)
        Dim JavaScript As String = String.Format("<script type = 'text/javascript'> window.open('{0}');</script>", Page.ResolveUrl(RelativeURL))
        Page.ClientScript.RegisterStartupScript(Me.GetType(), "script", JavaScript)
    End Sub

End Class
