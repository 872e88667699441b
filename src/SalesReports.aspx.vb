' Serves a sales-report page where the user picks a report, ticks points of sale in a Telerik grid
' and sets one or two date ranges, then views the result in a FastReport WebReport. Page_Load
' registers hidden message fields on every request and, on the first request only, shows the
' points-of-sale menu through ShowPanel. The grid fills itself through NeedDataSource. The three
' Next buttons all call ShowReport with the report ID held in hfReportID. That overload maps the
' ID to an .frx file and a parameter array, reading GetSelIDsPV and the date pickers, then hands
' both to the overload that loads the report and switches to PanelShowReport.
Imports System
Imports System.IO
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports Telerik.Web.UI

Imports FastReport
Imports FastReport.Web

Imports Crono.Base.Collections
Imports Crono.Anag

Public Class SalesReports
  Inherits System.Web.UI.Page

  ''' <summary>
  ''' Name/value pair applied to the report through SetParameterValue; Value is Object so a case can
  ''' pass either a Date or a preformatted string.
  ''' </summary>
  Private Structure ReportParam
    Public Name As String
    Public Value As Object

    Public Sub New(Name As String, Value As Object)
      Me.Name = Name
      Me.Value = Value
    End Sub
  End Structure

  ''' <summary>
  ''' Unique name of the grid column holding the selection checkbox; GetSelIDsPV casts the first
  ''' control in that cell to CheckBox, so the column must render a CheckBox first.
  ''' </summary>
  Private Const SelColKey As String = "Sel"

#Region "- FILTRO PUNTI VENDITA -"

  ''' <summary>
  ''' Binds the grid to points of sale whose FLMagEsterno is 0 and whose DataDisattivazione equals
  ''' '19000101', sorted by Descrizione; the Using block disposes the data object once ItemList has
  ''' returned.
  ''' </summary>
  Private Sub rgFiltroPuntiVendita_NeedDataSource(sender As Object, e As Telerik.Web.UI.GridNeedDataSourceEventArgs) Handles rgFiltroPuntiVendita.NeedDataSource
    Using oPuntiVendita = New PuntiVendita(My.Settings.DBParams)
      ' The format produces the literal filter "FLMagEsterno = 0 AND DataDisattivazione =
      ' '19000101'".
      Dim Filter As String = String.Format("{0} = 0 AND {1} = '19000101'", "FLMagEsterno", "DataDisattivazione")

      ' IDPV must stay in the column list, because GetSelIDsPV reads each row's gdi("IDPV").Text.
      rgFiltroPuntiVendita.DataSource = oPuntiVendita.ItemList({"IDPV", "Codice", "Descrizione"}, Filter, "Descrizione", Nothing, Nothing)
    End Using
  End Sub

  ''' <summary>
  ''' Returns the IDPV text of every checked grid row, in grid order; with nothing checked it
  ''' returns an empty array, which Join turns into an empty string for the IDPuntiVendita
  ''' parameter.
  ''' </summary>
  Private Function GetSelIDsPV() As String()
    ' A bound of -1 declares a zero-length array, so the first ReDim below grows it to exactly one
    ' element.
    Dim SelIDsPV(-1) As String

    For Each gdi As Telerik.Web.UI.GridDataItem In rgFiltroPuntiVendita.Items
      If CType(gdi(SelColKey).Controls(0), CheckBox).Checked Then
        ' Grows the array by one per checked row, keeping earlier entries; three checked rows move
        ' the upper bound from -1 to 0, 1, then 2.
        ReDim Preserve SelIDsPV(SelIDsPV.GetUpperBound(0) + 1)
        ' The ID is taken as the cell's rendered text, so it reaches the report as a string.
        SelIDsPV(SelIDsPV.GetUpperBound(0)) = gdi("IDPV").Text
      End If
    Next

    Return SelIDsPV
  End Function

#End Region

#Region "- FILTRO INTERVALLO DATE -"

#End Region

  ''' <summary>
  ''' Each filter step's Next button ends in the same call; the report choice comes only from
  ''' hfReportID, not from which button was pressed.
  ''' </summary>
  Private Sub rbFiltroPuntiVenditaNext_Click(sender As Object, e As EventArgs) Handles rbFiltroPuntiVenditaNext.Click
    ShowReport(hfReportID.Value)
  End Sub

  ''' <summary>
  ''' Same as the points-of-sale step: the report to build is read from hfReportID.
  ''' </summary>
  Private Sub rbFiltroIntervalloDateNext_Click(sender As Object, e As EventArgs) Handles rbFiltroIntervalloDateNext.Click
    ShowReport(hfReportID.Value)
  End Sub

  ''' <summary>
  ''' Used by the two-range filter, which only the RptRepCassaConfrontoDuePeriodiAgg case reads.
  ''' </summary>
  Private Sub rbFiltroDoppioIntervalloDateNext_Click(sender As Object, e As EventArgs) Handles rbFiltroDoppioIntervalloDateNext.Click
    ShowReport(hfReportID.Value)
  End Sub

  ''' <summary>
  ''' Loads the .frx file first, because Load replaces the report definition; setting parameters or
  ''' the connection before it would be lost. The path is app-relative and resolved with
  ''' Server.MapPath. Only the first dictionary connection is overwritten, so every report file
  ''' needs at least one connection.
  ''' </summary>
  Private Sub ShowReport(ReportFullFileName As String, ReportParams() As ReportParam, Optional ByVal NumCopie As Short = 1)
    'Inizializzazione del Report (porta all'inizio)
    WebReport1.Report.Load(Server.MapPath(ReportFullFileName))
    ' The connection string from application settings replaces whatever string is stored in the
    ' .frx file.
    WebReport1.Report.Dictionary.Connections(0).ConnectionString = My.Settings.DBParams.ConnString(200, 60)

    'Parametri di Base
    For Each rp In ReportParams
      ' Parameters are matched by name, so each ReportParam name must exist in the loaded report.
      WebReport1.Report.SetParameterValue(rp.Name, rp.Value)
    Next

    ' NumCopie defaults to 1; the ID-based overload never passes it.
    WebReport1.Report.PrintSettings.Copies = NumCopie
    ' The report panel is shown only after the report is fully configured.
    ShowPanel("PanelShowReport")
  End Sub

  ''' <summary>
  ''' Maps a report ID to its file under ~\Reports\Vendite and builds its parameters. An
  ''' unrecognised ID returns without loading anything or changing panels. BaseParamsCount is 0, so
  ''' each case's indexes start at 0. ReDim RptParams(n) creates n+1 slots, so ReDim RptParams(5)
  ''' holds six parameters, indexes 0 through 5.
  ''' </summary>
  Private Sub ShowReport(ReportID As String)
    Dim RptFilePath As String
    Dim RptFileName As String

    'Param
    Dim RptParams() As ReportParam
    Const BaseParamsCount As Int32 = 0

    Select Case ReportID
      Case "RptPuntiVenditaGeneraleAgg"
        RptFileName = "PuntoVendita.frx"

        ' The dates are read once into locals because each is used twice, for the current period
        ' and the same period one year earlier.
        Dim lDataInizio = CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date)
        Dim lDataFine = CType(rdpFiltroIntervalloDateFine.SelectedDate, Date)

        'Parametri
        ReDim RptParams(5 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        ' Passed as yyyyMMdd strings: four-digit year, two-digit month and day, no separators.
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", lDataInizio.ToString("yyyyMMdd"))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", lDataFine.ToString("yyyyMMdd"))
        ' The same range shifted back one year; AddYears maps 29 February to 28 February when the
        ' earlier year has no leap day.
        RptParams(BaseParamsCount + 3) = New ReportParam("DataInizioAP", lDataInizio.AddYears(-1).ToString("yyyyMMdd"))
        RptParams(BaseParamsCount + 4) = New ReportParam("DataFineAP", lDataFine.AddYears(-1).ToString("yyyyMMdd"))
        ' A display label for the range; in these custom formats "/" is replaced by the current
        ' culture's date separator.
        RptParams(BaseParamsCount + 5) = New ReportParam("Periodo", $"{lDataInizio:dd/MM/yyyy} - {lDataFine:dd/MM/yyyy}")

      Case "RptPuntiVenditaFasceOrarie"
        RptFileName = "FasceOrarie.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        ' Unlike the first case, these dates go to the report as Date values, so the report
        ' parameter types must accept Date.
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptPuntiVenditaFasceOrarieAgg"
        RptFileName = "FasceOrarieAgg.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptPuntiVenditaFasceSpesa"
        RptFileName = "FasceSpesa.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptPuntiVenditaVenditeCasse" 'Facciamo vedere quanto ogni cassa ha venduto
        RptFileName = "Casse.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptPuntiVenditaTenderCasse"
        RptFileName = "CasseTender.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptPuntiVenditaTenderCasseAgg"
        RptFileName = "CasseTenderAgg.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptPuntiVenditaIVACasse"
        RptFileName = "CasseIVA.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        ' This case converts its dates to yyyyMMdd strings, unlike the neighbouring cases that
        ' pass Date values.
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date).ToString("yyyyMMdd"))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date).ToString("yyyyMMdd"))

      Case "RptRepCassaGeneraleAgg"
        RptFileName = "Reparto.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptRepCassaInfoArtAgg"
        RptFileName = "RepartoInfoArt.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      Case "RptRepCassaInfoClientiAgg"
        RptFileName = "RepartoInfoClienti.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio", CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine", CType(rdpFiltroIntervalloDateFine.SelectedDate, Date))

      ' The only report built from two independent ranges, read from four separate pickers.
      Case "RptRepCassaConfrontoDuePeriodiAgg"
        RptFileName = "RepartoConfrontoDuePeriodi.frx"

        'Parametri
        ReDim RptParams(4 + BaseParamsCount)
        ' ReDim(4) gives five slots: the point-of-sale list plus two start/end pairs.
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        RptParams(BaseParamsCount + 1) = New ReportParam("DataInizio1", CType(rdpFiltroIntervallo1DateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 2) = New ReportParam("DataFine1", CType(rdpFiltroIntervallo1DateFine.SelectedDate, Date))
        RptParams(BaseParamsCount + 3) = New ReportParam("DataInizio2", CType(rdpFiltroIntervallo2DateInizio.SelectedDate, Date))
        RptParams(BaseParamsCount + 4) = New ReportParam("DataFine2", CType(rdpFiltroIntervallo2DateFine.SelectedDate, Date))

      Case "RptOperatoriCassaIncassato"
        RptFileName = "OperatoreCassaIncassato.frx"

        ' This case builds its four parameters with an array literal instead of ReDim, and names
        ' its label PeriodoReport rather than Periodo.
        Dim DataInizio = CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date)
        Dim DataFine = CType(rdpFiltroIntervalloDateFine.SelectedDate, Date)

        Dim PeriodoStr = $"{DataInizio:dd/MM/yyyy} - {DataFine:dd/MM/yyyy}"

        'Parametri
        RptParams = {
          New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ",")), New ReportParam("DataInizio", DataInizio.ToString("yyyyMMdd")),
          New ReportParam("DataFine", DataFine.ToString("yyyyMMdd")), New ReportParam("PeriodoReport", PeriodoStr)
        }

      Case "RptOperatoriCassaProduttivita"
        RptFileName = "OperatoreCassaProduttivita.frx"

        ' Identical in shape to the Incassato case; only the report file differs.
        Dim DataInizio = CType(rdpFiltroIntervalloDateInizio.SelectedDate, Date)
        Dim DataFine = CType(rdpFiltroIntervalloDateFine.SelectedDate, Date)

        Dim PeriodoStr = $"{DataInizio:dd/MM/yyyy} - {DataFine:dd/MM/yyyy}"

        'Parametri
        RptParams = {
          New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ",")), New ReportParam("DataInizio", DataInizio.ToString("yyyyMMdd")),
          New ReportParam("DataFine", DataFine.ToString("yyyyMMdd")), New ReportParam("PeriodoReport", PeriodoStr)
        }

      Case "RptGraficiAndamento7GG"
        RptFileName = "GraficoAndamento.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        ' The range is relative to the server's current date, not the pickers: from seven days ago
        ' through yesterday, so a run on day D covers D-7 to D-1, seven whole days, with today
        ' left out.
        RptParams(BaseParamsCount + 1) = New ReportParam("Inizio", Now.Date.AddDays(-7))
        RptParams(BaseParamsCount + 2) = New ReportParam("Fine", Now.Date.AddDays(-1))

      Case "RptGraficiAndamento30GG"
        RptFileName = "GraficoAndamento2.frx"

        'Parametri
        ReDim RptParams(2 + BaseParamsCount)
        RptParams(BaseParamsCount) = New ReportParam("IDPuntiVendita", Join(GetSelIDsPV, ","))
        ' D-30 through D-1 gives thirty whole days, again excluding today.
        RptParams(BaseParamsCount + 1) = New ReportParam("Inizio", Now.Date.AddDays(-30))
        RptParams(BaseParamsCount + 2) = New ReportParam("Fine", Now.Date.AddDays(-1))

      ' Unknown IDs leave the current panel as it is.
      Case Else
        Return

    End Select

    'Compila il percorso completo del report RptFilePath
    RptFilePath = Path.Combine(Path.Combine("~\Reports", "Vendite"), RptFileName)

    'Inizializzazione del Report (porta all'inizio)
    ShowReport(RptFilePath, RptParams)
  End Sub

  ''' <summary>
  ''' Shows the container whose ID matches PanelID exactly and hides all the others through the CSS
  ''' display style; an ID matching none of the eight hides them all.
  ''' </summary>
  Private Sub ShowPanel(PanelID As String)
    MenuRptPuntiVendita.Style.Add("Display", If(PanelID.Equals("MenuRptPuntiVendita"), "block", "none"))
    MenuRptRepCassa.Style.Add("Display", If(PanelID.Equals("MenuRptRepCassa"), "block", "none"))
    MenuRptOperatoriCassa.Style.Add("Display", If(PanelID.Equals("MenuRptOperatoriCassa"), "block", "none"))
    MenuRptGrafici.Style.Add("Display", If(PanelID.Equals("MenuRptGrafici"), "block", "none"))

    FiltroPuntiVendita.Style.Add("Display", If(PanelID.Equals("FiltroPuntiVendita"), "block", "none"))
    FiltroIntervalloDate.Style.Add("Display", If(PanelID.Equals("FiltroIntervalloDate"), "block", "none"))
    FiltroDoppioIntervalloDate.Style.Add("Display", If(PanelID.Equals("FiltroDoppioIntervalloDate"), "block", "none"))

    PanelShowReport.Style.Add("Display", If(PanelID.Equals("PanelShowReport"), "block", "none"))
  End Sub

  ''' <summary>
  ''' Hidden fields registered through ClientScript are rendered only for the request that registers
  ''' them, so this runs on every load, postbacks included, to keep the warning and title texts
  ''' available to client script.
  ''' </summary>
  Private Sub InitUIMsg()
    'Filtro Punti Vendita
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_FiltroPuntiVenditaWarn", "Selezionare almeno un Punto Vendita.")

    'Filtro Intervallo Date
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_FiltroIntervalloDateWarn", "Intervallo temporale NON corretto.")

    'Titoli dei Report
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitlePuntiVenditaGenerale", "Vendite Punti Vendita")
    ' The hidden field names are hfMsg_RptTitle plus a short report name; they do not match the
    ' report IDs used in ShowReport.
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleFasceOrarie", "Vendite Fasce Orarie")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleFasceOrarieAgg", "Vendite Fasce Orarie (Aggregato)")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleFasceSpesa", "Vendite Fasce Spesa")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleIncassatoCasse", "Vendite Casse")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleIncassatoTenderCasse", "Incassato Tender Casse")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleIncassatoTenderCasseAgg", "Incassato Tender Casse (Aggregato)")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleIncassatoIVACasse", "Incassato I.V.A. Casse")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleRepCassaGenerale", "Vendite Reparto")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleRepCassaInfoArt", "Vendite Reparto (Info Articoli)")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleRepCassaInfoClienti", "Vendite Reparto (Info Clienti)")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleRepCassaConfrontoDuePeriodi", "Vendite Reparto (Confronto Due Periodi)")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleOperatoreCassaIncassato", "Incassato Operatori Cassa")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleOperatoreCassaProduttivita", "Produttività Operatori Cassa")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleGraficiAndamento7GG", "Grafico 'Vendite (Ultimi 7 Giorni)")
    Me.Page.ClientScript.RegisterHiddenField("hfMsg_RptTitleGraficiAndamento30GG", "Grafico 'Vendite (Ultimi 30 Giorni)")

    ' The three info labels are also reset on every request.
    lblFiltroPuntiVenditaInfo2.Text = "Selezionare i Punti Vendita a cui debbono appartenere i dati da analizzare."
    lblFiltroIntervalloDateInfo2.Text = "Impostare l'intervallo temporale a cui debbono appartenere i dati da analizzare."
    lblFiltroDoppioIntervalloDateInfo2.Text = "Impostare gli intervalli temporali a cui debbono appartenere i dati da analizzare."

  End Sub

  ''' <summary>
  ''' Messages are registered on every request; the initial menu is chosen only on the first one,
  ''' and on postbacks the Next handlers decide which panel is shown.
  ''' </summary>
  Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Call InitUIMsg()

    If Not IsPostBack Then
      Call ShowPanel("MenuRptPuntiVendita")
    End If

  End Sub

End Class
