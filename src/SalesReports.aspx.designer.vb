Option Strict On
Option Explicit On


Partial Public Class SalesReports

    '''<summary>
    '''form1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''RadScriptManager1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadScriptManager1 As Global.Telerik.Web.UI.RadScriptManager

    '''<summary>
    '''rwDlgWarn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rwDlgWarn As Global.Telerik.Web.UI.RadWindow

    '''<summary>
    '''imgDlgWarn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents imgDlgWarn As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''lblDlgWarn control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDlgWarn As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''rbDlgWarnConferma control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbDlgWarnConferma As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''hfReportID control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hfReportID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''rmRoot control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rmRoot As Global.Telerik.Web.UI.RadMenu

    '''<summary>
    '''rlbMenu control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rlbMenu As Global.Telerik.Web.UI.RadListBox

    '''<summary>
    '''Image1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Image1 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Label1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''MenuRptPuntiVendita control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuRptPuntiVendita As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rlbMenuRptPuntiVendita control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rlbMenuRptPuntiVendita As Global.Telerik.Web.UI.RadListBox

    '''<summary>
    '''MenuRptRepCassa control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuRptRepCassa As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rlbMenuRptRepCassa control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rlbMenuRptRepCassa As Global.Telerik.Web.UI.RadListBox

    '''<summary>
    '''MenuRptOperatoriCassa control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuRptOperatoriCassa As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rlbMenuRptOperatoriCassa control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rlbMenuRptOperatoriCassa As Global.Telerik.Web.UI.RadListBox

    '''<summary>
    '''MenuRptGrafici control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MenuRptGrafici As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rlbMenuRptGrafici control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rlbMenuRptGrafici As Global.Telerik.Web.UI.RadListBox

    '''<summary>
    '''FiltroPuntiVendita control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FiltroPuntiVendita As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblFiltroPuntiVenditaInfo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFiltroPuntiVenditaInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblFiltroPuntiVenditaInfo2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFiltroPuntiVenditaInfo2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''rgFiltroPuntiVendita control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rgFiltroPuntiVendita As Global.Telerik.Web.UI.RadGrid

    '''<summary>
    '''rbFiltroPuntiVenditaPrev control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbFiltroPuntiVenditaPrev As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''rbFiltroPuntiVenditaNext control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbFiltroPuntiVenditaNext As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''FiltroIntervalloDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FiltroIntervalloDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblFiltroIntervalloDateInfo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFiltroIntervalloDateInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblFiltroIntervalloDateInfo2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFiltroIntervalloDateInfo2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''RadLabel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadLabel1 As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''rdpFiltroIntervalloDateInizio control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdpFiltroIntervalloDateInizio As Global.Telerik.Web.UI.RadDatePicker

    '''<summary>
    '''RadLabel2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadLabel2 As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''rdpFiltroIntervalloDateFine control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdpFiltroIntervalloDateFine As Global.Telerik.Web.UI.RadDatePicker

    '''<summary>
    '''rbFiltroIntervalloDatePrev control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbFiltroIntervalloDatePrev As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''rbFiltroIntervalloDateNext control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbFiltroIntervalloDateNext As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''FiltroDoppioIntervalloDate control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FiltroDoppioIntervalloDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblFiltroDoppioIntervalloDateInfo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFiltroDoppioIntervalloDateInfo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblFiltroDoppioIntervalloDateInfo2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblFiltroDoppioIntervalloDateInfo2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lgdFitroPeriodo1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lgdFitroPeriodo1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadLabel5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadLabel5 As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''rdpFiltroIntervallo1DateInizio control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdpFiltroIntervallo1DateInizio As Global.Telerik.Web.UI.RadDatePicker

    '''<summary>
    '''RadLabel6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadLabel6 As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''rdpFiltroIntervallo1DateFine control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdpFiltroIntervallo1DateFine As Global.Telerik.Web.UI.RadDatePicker

    '''<summary>
    '''Legend2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Legend2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''RadLabel7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadLabel7 As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''rdpFiltroIntervallo2DateInizio control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdpFiltroIntervallo2DateInizio As Global.Telerik.Web.UI.RadDatePicker

    '''<summary>
    '''RadLabel8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadLabel8 As Global.Telerik.Web.UI.RadLabel

    '''<summary>
    '''rdpFiltroIntervallo2DateFine control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rdpFiltroIntervallo2DateFine As Global.Telerik.Web.UI.RadDatePicker

    '''<summary>
    '''rbFiltroDoppioIntervalloDatePrev control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbFiltroDoppioIntervalloDatePrev As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''rbFiltroDoppioIntervalloDateNext control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rbFiltroDoppioIntervalloDateNext As Global.Telerik.Web.UI.RadButton

    '''<summary>
    '''PanelShowReport control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents PanelShowReport As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''WebReport1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents WebReport1 As Global.FastReport.Web.WebReport
End Class
