' Plain stand-in for FastReport .NET's Web Forms control: shows its Report, once loaded, as HTML.
Imports System.Web.UI

Namespace Web
    Public Class WebReport
        Inherits Control

        Public ReadOnly Property Report As New Report

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            Report.Render(writer)
        End Sub
    End Class
End Namespace
