Option Strict On
Option Explicit On

Partial Public Class Login

    '''<summary>
    '''Controllo form1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Controllo RadScriptManager1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents RadScriptManager1 As Global.Telerik.Web.UI.RadScriptManager

    '''<summary>
    '''Controllo RadCodeBlock1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents RadCodeBlock1 As Global.Telerik.Web.UI.RadCodeBlock

    '''<summary>
    '''Controllo RadAjaxManager1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents RadAjaxManager1 As Global.Telerik.Web.UI.RadAjaxManager

    '''<summary>
    '''Controllo RadAjaxLoadingPanel1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents RadAjaxLoadingPanel1 As Global.Telerik.Web.UI.RadAjaxLoadingPanel

    '''<summary>
    '''Controllo rwWait.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents rwWait As Global.Telerik.Web.UI.RadWindow

    '''<summary>
    '''Controllo Panel1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Controllo lblWaitMsg.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents lblWaitMsg As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''Controllo rwDlgMsg.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents rwDlgMsg As Global.Telerik.Web.UI.RadWindow

    '''<summary>
    '''Controllo imgDlgMsg.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents imgDlgMsg As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Controllo lblDlgMsg.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents lblDlgMsg As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''Controllo rbDlgMsgConferma.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents rbDlgMsgConferma As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''Controllo Image1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents Image1 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Controllo Label1.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controllo Panel2.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Controllo img.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents img As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Controllo lblUserName.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents lblUserName As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''Controllo txtUserName.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents txtUserName As Global.Telerik.Web.UI.RadTextBox

    '''<summary>
    '''Controllo lblUserPwd.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents lblUserPwd As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''Controllo txtUserPwd.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents txtUserPwd As Global.Telerik.Web.UI.RadTextBox

    '''<summary>
    '''Controllo rbConferma.
    '''</summary>
    '''<remarks>
    '''Campo generato automaticamente.
    '''Per la modifica, spostare la dichiarazione del campo dal file di progettazione al file code-behind.
    '''</remarks>
    Protected WithEvents rbConferma As Global.Telerik.Web.UI.RadButton
End Class
