<%@ Page Language="C#" AutoEventWireup="false" CodeBehind="SalesReports.aspx.vb" Inherits="MCronoWEB.SalesReports" %>
<!DOCTYPE html>
<html>
<head>
  <title>MCronoWEB - Report Vendite</title>
  <script type="text/javascript">
    // Report -> suffix of its hfMsg_RptTitle* field (InitUIMsg).
    var Titoli = {
      RptPuntiVenditaGeneraleAgg: 'PuntiVenditaGenerale', RptPuntiVenditaFasceOrarie: 'FasceOrarie',
      RptPuntiVenditaFasceOrarieAgg: 'FasceOrarieAgg', RptPuntiVenditaFasceSpesa: 'FasceSpesa',
      RptPuntiVenditaVenditeCasse: 'IncassatoCasse', RptPuntiVenditaTenderCasse: 'IncassatoTenderCasse',
      RptPuntiVenditaTenderCasseAgg: 'IncassatoTenderCasseAgg', RptPuntiVenditaIVACasse: 'IncassatoIVACasse',
      RptRepCassaGeneraleAgg: 'RepCassaGenerale', RptRepCassaInfoArtAgg: 'RepCassaInfoArt',
      RptRepCassaInfoClientiAgg: 'RepCassaInfoClienti', RptRepCassaConfrontoDuePeriodiAgg: 'RepCassaConfrontoDuePeriodi',
      RptOperatoriCassaIncassato: 'OperatoreCassaIncassato', RptOperatoriCassaProduttivita: 'OperatoreCassaProduttivita',
      RptGraficiAndamento7GG: 'GraficiAndamento7GG', RptGraficiAndamento30GG: 'GraficiAndamento30GG'
    };
    var Pannelli = ['MenuRptPuntiVendita', 'MenuRptRepCassa', 'MenuRptOperatoriCassa', 'MenuRptGrafici',
      'FiltroPuntiVendita', 'FiltroIntervalloDate', 'FiltroDoppioIntervalloDate', 'PanelShowReport'];
    var MenuCorrente = 'MenuRptPuntiVendita';

    function el(id) { return document.getElementById(id); }
    function msg(name) { return document.getElementsByName('hfMsg_' + name)[0].value; }
    function showPanel(id) {
      for (var i = 0; i < Pannelli.length; i++) el(Pannelli[i]).style.display = Pannelli[i] == id ? 'block' : 'none';
      return false;
    }
    function warn(name) { el('lblDlgWarn').textContent = msg(name); el('rwDlgWarn').style.display = 'block'; return false; }
    function closeWarn() { el('rwDlgWarn').style.display = 'none'; return false; }
    function chooseMenu(list) {
      if (list.value) showPanel(MenuCorrente = list.value);
      list.selectedIndex = -1;
    }
    function chooseReport(list) {
      var id = list.value;
      list.selectedIndex = -1;
      if (!id) return;
      el('hfReportID').value = id;
      var titolo = msg('RptTitle' + Titoli[id]);
      el('lblFiltroPuntiVenditaInfo').textContent = el('lblFiltroIntervalloDateInfo').textContent = el('lblFiltroDoppioIntervalloDateInfo').textContent = titolo;
      showPanel('FiltroPuntiVendita');
    }
    function nextPuntiVendita() {
      var boxes = el('rgFiltroPuntiVendita').getElementsByTagName('input'), checked = false;
      for (var i = 0; i < boxes.length; i++) checked = checked || boxes[i].checked;
      var id = el('hfReportID').value;
      if (!checked) return warn('FiltroPuntiVenditaWarn');
      if (id.indexOf('RptGrafici') == 0) return true;
      return showPanel(id == 'RptRepCassaConfrontoDuePeriodiAgg' ? 'FiltroDoppioIntervalloDate' : 'FiltroIntervalloDate');
    }
    // ids: start and end field of each period; the values are yyyy-MM-dd, so text order is date order.
    function nextDates(ids) {
      for (var i = 0; i < ids.length; i += 2) {
        var inizio = el(ids[i]).value, fine = el(ids[i + 1]).value;
        if (!inizio || !fine || inizio > fine) return warn('FiltroIntervalloDateWarn');
      }
      return true;
    }
  </script>
</head>
<body>
  <form id="form1" runat="server">
    <telerik:RadScriptManager ID="RadScriptManager1" runat="server" />
    <telerik:RadWindow ID="rwDlgWarn" runat="server">
      <asp:Image ID="imgDlgWarn" runat="server" ImageUrl="~/Images/Dialogs/Warning48.png" />
      <telerik:RadLabel ID="lblDlgWarn" runat="server" />
      <telerik:RadButton ID="rbDlgWarnConferma" runat="server" Text="OK" OnClientClick="return closeWarn();" />
    </telerik:RadWindow>
    <asp:HiddenField ID="hfReportID" runat="server" />
    <telerik:RadMenu ID="rmRoot" runat="server">MCronoWEB</telerik:RadMenu>
    <telerik:RadListBox ID="rlbMenu" runat="server" onchange="chooseMenu(this)">
      <asp:ListItem Value="MenuRptPuntiVendita" Text="Punti Vendita" />
      <asp:ListItem Value="MenuRptRepCassa" Text="Reparti Cassa" />
      <asp:ListItem Value="MenuRptOperatoriCassa" Text="Operatori Cassa" />
      <asp:ListItem Value="MenuRptGrafici" Text="Grafici" />
    </telerik:RadListBox>
    <asp:Image ID="Image1" runat="server" ImageUrl="~/Images/Logo.png" />
    <asp:Label ID="Label1" runat="server" Text="Report Vendite" />
    <asp:Label ID="Label3" runat="server" Text="Scegliere un report." />
    <div id="MenuRptPuntiVendita" runat="server">
      <telerik:RadListBox ID="rlbMenuRptPuntiVendita" runat="server" Rows="8" onchange="chooseReport(this)">
        <asp:ListItem Value="RptPuntiVenditaGeneraleAgg" Text="Vendite Punti Vendita" />
        <asp:ListItem Value="RptPuntiVenditaFasceOrarie" Text="Vendite Fasce Orarie" />
        <asp:ListItem Value="RptPuntiVenditaFasceOrarieAgg" Text="Vendite Fasce Orarie (Aggregato)" />
        <asp:ListItem Value="RptPuntiVenditaFasceSpesa" Text="Vendite Fasce Spesa" />
        <asp:ListItem Value="RptPuntiVenditaVenditeCasse" Text="Vendite Casse" />
        <asp:ListItem Value="RptPuntiVenditaTenderCasse" Text="Incassato Tender Casse" />
        <asp:ListItem Value="RptPuntiVenditaTenderCasseAgg" Text="Incassato Tender Casse (Aggregato)" />
        <asp:ListItem Value="RptPuntiVenditaIVACasse" Text="Incassato I.V.A. Casse" />
      </telerik:RadListBox>
    </div>
    <div id="MenuRptRepCassa" runat="server">
      <telerik:RadListBox ID="rlbMenuRptRepCassa" runat="server" onchange="chooseReport(this)">
        <asp:ListItem Value="RptRepCassaGeneraleAgg" Text="Vendite Reparto" />
        <asp:ListItem Value="RptRepCassaInfoArtAgg" Text="Vendite Reparto (Info Articoli)" />
        <asp:ListItem Value="RptRepCassaInfoClientiAgg" Text="Vendite Reparto (Info Clienti)" />
        <asp:ListItem Value="RptRepCassaConfrontoDuePeriodiAgg" Text="Vendite Reparto (Confronto Due Periodi)" />
      </telerik:RadListBox>
    </div>
    <div id="MenuRptOperatoriCassa" runat="server">
      <telerik:RadListBox ID="rlbMenuRptOperatoriCassa" runat="server" onchange="chooseReport(this)">
        <asp:ListItem Value="RptOperatoriCassaIncassato" Text="Incassato Operatori Cassa" />
        <asp:ListItem Value="RptOperatoriCassaProduttivita" Text="Produttività Operatori Cassa" />
      </telerik:RadListBox>
    </div>
    <div id="MenuRptGrafici" runat="server">
      <telerik:RadListBox ID="rlbMenuRptGrafici" runat="server" onchange="chooseReport(this)">
        <asp:ListItem Value="RptGraficiAndamento7GG" Text="Grafico 'Vendite (Ultimi 7 Giorni)" />
        <asp:ListItem Value="RptGraficiAndamento30GG" Text="Grafico 'Vendite (Ultimi 30 Giorni)" />
      </telerik:RadListBox>
    </div>
    <div id="FiltroPuntiVendita" runat="server">
      <asp:Label ID="lblFiltroPuntiVenditaInfo" runat="server" />
      <asp:Label ID="lblFiltroPuntiVenditaInfo2" runat="server" />
      <telerik:RadGrid ID="rgFiltroPuntiVendita" runat="server" AutoGenerateColumns="false">
        <Columns>
          <asp:TemplateField HeaderText="Sel"><ItemTemplate><asp:CheckBox ID="cbSel" runat="server" /></ItemTemplate></asp:TemplateField>
          <asp:BoundField HeaderText="IDPV" DataField="IDPV" />
          <asp:BoundField HeaderText="Codice" DataField="Codice" />
          <asp:BoundField HeaderText="Descrizione" DataField="Descrizione" />
        </Columns>
      </telerik:RadGrid>
      <telerik:RadButton ID="rbFiltroPuntiVenditaPrev" runat="server" Text="Indietro" OnClientClick="return showPanel(MenuCorrente);" />
      <telerik:RadButton ID="rbFiltroPuntiVenditaNext" runat="server" Text="Avanti" OnClientClick="return nextPuntiVendita();" />
    </div>
    <div id="FiltroIntervalloDate" runat="server">
      <asp:Label ID="lblFiltroIntervalloDateInfo" runat="server" />
      <asp:Label ID="lblFiltroIntervalloDateInfo2" runat="server" />
      <telerik:RadLabel ID="RadLabel1" runat="server" Text="Dal" />
      <telerik:RadDatePicker ID="rdpFiltroIntervalloDateInizio" runat="server" />
      <telerik:RadLabel ID="RadLabel2" runat="server" Text="Al" />
      <telerik:RadDatePicker ID="rdpFiltroIntervalloDateFine" runat="server" />
      <telerik:RadButton ID="rbFiltroIntervalloDatePrev" runat="server" Text="Indietro" OnClientClick="return showPanel('FiltroPuntiVendita');" />
      <telerik:RadButton ID="rbFiltroIntervalloDateNext" runat="server" Text="Avanti" OnClientClick="return nextDates(['rdpFiltroIntervalloDateInizio', 'rdpFiltroIntervalloDateFine']);" />
    </div>
    <div id="FiltroDoppioIntervalloDate" runat="server">
      <asp:Label ID="lblFiltroDoppioIntervalloDateInfo" runat="server" />
      <asp:Label ID="lblFiltroDoppioIntervalloDateInfo2" runat="server" />
      <fieldset>
        <legend id="lgdFitroPeriodo1" runat="server">Periodo 1</legend>
        <telerik:RadLabel ID="RadLabel5" runat="server" Text="Dal" />
        <telerik:RadDatePicker ID="rdpFiltroIntervallo1DateInizio" runat="server" />
        <telerik:RadLabel ID="RadLabel6" runat="server" Text="Al" />
        <telerik:RadDatePicker ID="rdpFiltroIntervallo1DateFine" runat="server" />
      </fieldset>
      <fieldset>
        <legend id="Legend2" runat="server">Periodo 2</legend>
        <telerik:RadLabel ID="RadLabel7" runat="server" Text="Dal" />
        <telerik:RadDatePicker ID="rdpFiltroIntervallo2DateInizio" runat="server" />
        <telerik:RadLabel ID="RadLabel8" runat="server" Text="Al" />
        <telerik:RadDatePicker ID="rdpFiltroIntervallo2DateFine" runat="server" />
      </fieldset>
      <telerik:RadButton ID="rbFiltroDoppioIntervalloDatePrev" runat="server" Text="Indietro" OnClientClick="return showPanel('FiltroPuntiVendita');" />
      <telerik:RadButton ID="rbFiltroDoppioIntervalloDateNext" runat="server" Text="Avanti" OnClientClick="return nextDates(['rdpFiltroIntervallo1DateInizio', 'rdpFiltroIntervallo1DateFine', 'rdpFiltroIntervallo2DateInizio', 'rdpFiltroIntervallo2DateFine']);" />
    </div>
    <div id="PanelShowReport" runat="server">
      <fr:WebReport ID="WebReport1" runat="server" />
    </div>
  </form>
</body>
</html>
