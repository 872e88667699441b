' Stand-in for Telerik UI for ASP.NET AJAX: the controls the pages declare, built on System.Web's own
' controls, with the members the site calls. The steps between them run in the page's own script.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class RadScriptManager
    Inherits Control
End Class

Public Class RadCodeBlock
    Inherits Control
End Class

Public Class RadAjaxManager
    Inherits Control
End Class

Public Class RadAjaxLoadingPanel
    Inherits Control
End Class

Public Class RadMenu
    Inherits Panel
End Class

Public Class RadLabel
    Inherits Label
End Class

Public Class RadButton
    Inherits Button
End Class

Public Class RadTextBox
    Inherits TextBox
End Class

Public Class RadListBox
    Inherits ListBox
End Class

''' <summary>A dialog: hidden unless VisibleOnPageLoad; the page's script shows and hides it.</summary>
Public Class RadWindow
    Inherits Panel

    Public Property VisibleOnPageLoad As Boolean

    Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
        writer.AddStyleAttribute(HtmlTextWriterStyle.Display, If(VisibleOnPageLoad, "block", "none"))
        MyBase.AddAttributesToRender(writer)
    End Sub
End Class

''' <summary>A date field of the browser; SelectedDate is Nothing while it is empty.</summary>
Public Class RadDatePicker
    Inherits TextBox

    Public Property SelectedDate As Date?
        Get
            Dim d As Date
            Return If(Date.TryParseExact(Text, "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, d), d, New Date?)
        End Get
        Set(value As Date?)
            Text = If(value.HasValue, value.Value.ToString("yyyy-MM-dd"), String.Empty)
        End Set
    End Property

    Protected Overrides Sub Render(writer As HtmlTextWriter)
        Page.ClientScript.RegisterForEventValidation(UniqueID)
        writer.Write($"<input type=""date"" id=""{ClientID}"" name=""{UniqueID}"" value=""{HttpUtility.HtmlAttributeEncode(Text)}"" />")
    End Sub
End Class

Public Class GridNeedDataSourceEventArgs
    Inherits EventArgs
End Class

''' <summary>A grid row; its default property takes a column's unique name (its header text) and gives that cell.</summary>
Public Class GridDataItem
    Inherits GridViewRow

    Public Sub New(rowIndex As Integer, dataItemIndex As Integer, rowType As DataControlRowType, rowState As DataControlRowState)
        MyBase.New(rowIndex, dataItemIndex, rowType, rowState)
    End Sub

    Default Public ReadOnly Property Item(ColumnUniqueName As String) As TableCell
        Get
            Dim Columns = CType(NamingContainer, GridView).Columns
            For i = 0 To Columns.Count - 1
                If Columns(i).HeaderText = ColumnUniqueName Then Return Cells(i)
            Next
            Throw New ArgumentException(ColumnUniqueName)
        End Get
    End Property
End Class

''' <summary>Raises NeedDataSource while it has no rows, then binds itself; its rows, with their
''' controls' posted state, come back from the view state on a postback.</summary>
Public Class RadGrid
    Inherits GridView

    Public Event NeedDataSource(sender As Object, e As GridNeedDataSourceEventArgs)

    Public ReadOnly Property Items As GridViewRowCollection
        Get
            Return Rows
        End Get
    End Property

    Protected Overrides Function CreateRow(rowIndex As Integer, dataSourceIndex As Integer, rowType As DataControlRowType, rowState As DataControlRowState) As GridViewRow
        Return New GridDataItem(rowIndex, dataSourceIndex, rowType, rowState)
    End Function

    Protected Overrides Sub OnPreRender(e As EventArgs)
        If Rows.Count = 0 Then
            RaiseEvent NeedDataSource(Me, New GridNeedDataSourceEventArgs)
            DataBind()
        End If
        MyBase.OnPreRender(e)
    End Sub
End Class
