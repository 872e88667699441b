Imports System.Text.RegularExpressions
Imports Xunit

Public Class ReportsTests

    ''' <summary>Posts SalesReports.aspx as the browser does at the report's last step: stores 901 and 902
    ''' checked (905 not), the dates of March 2025 (and April 2025 as the second period), hfReportID, and
    ''' that step's Next button.</summary>
    Private Shared Function RunReport(ReportID As String) As String
        ' The rows come from data.sql, loaded at most once per test run however many cases call
        ' this.
        Site.EnsureData()
        ' The cookie is built inside the site's AppDomain, so it is encrypted with the site's own
        ' forms settings and the site accepts it.
        Dim Cookie = Site.Domain.Value.AuthCookie("1|it")
        Dim Html = Site.GetPage("SalesReports.aspx", Cookie)
        ' Dates are posted as yyyy-MM-dd, the only form RadDatePicker.SelectedDate parses; any
        ' other text would read as no date.
        Dim Fields As New Dictionary(Of String, String) From {{"hfReportID", ReportID},
            {"rdpFiltroIntervalloDateInizio", "2025-03-01"}, {"rdpFiltroIntervalloDateFine", "2025-03-31"},
            {"rdpFiltroIntervallo1DateInizio", "2025-03-01"}, {"rdpFiltroIntervallo1DateFine", "2025-03-31"},
            {"rdpFiltroIntervallo2DateInizio", "2025-04-01"}, {"rdpFiltroIntervallo2DateFine", "2025-04-30"}}
        ' Each store row's checkbox sits just before its code cell, so this finds the boxes of 901
        ' and 902. A checked box posts "on", while 905 is left out and so reads as unchecked.
        For Each m As Match In Regex.Matches(Html, "name=""([^""]+)"" /></td><td>(901|902)</td>")
            Fields(m.Groups(1).Value) = "on"
        Next
        ' The report's last step decides the button. Grafici reports end at the store filter, the
        ' two-period comparison ends at the double date filter, and all others end at the single
        ' date filter. For example, RptGraficiAndamento7GG gives rbFiltroPuntiVenditaNext.
        Dim NextButton = If(ReportID.StartsWith("RptGrafici"), "rbFiltroPuntiVenditaNext",
                         If(ReportID = "RptRepCassaConfrontoDuePeriodiAgg", "rbFiltroDoppioIntervalloDateNext", "rbFiltroIntervalloDateNext"))
        Fields(NextButton) = "Avanti"
        Return Site.PostBack("SalesReports.aspx", Html, Fields, Cookie)
    End Function

    ''' <summary>Expected: the report's rows, cells joined by "|", rows by " ; "; {0} and {1} are the days
    ''' two and twenty days before today.</summary>
    <Theory>
    <InlineData("RptPuntiVenditaGeneraleAgg", "Alfa|1|10.40|0|0.00 ; Zeta|2|28.74|1|7.00")>
    <InlineData("RptPuntiVenditaFasceOrarie", "Alfa|9|1|10.40 ; Zeta|9|1|4.34 ; Zeta|17|1|24.40")>
    <InlineData("RptPuntiVenditaFasceOrarieAgg", "9|2|14.74 ; 17|1|24.40")>
    <InlineData("RptPuntiVenditaFasceSpesa", "Alfa|10|1|10.40 ; Zeta|0|1|4.34 ; Zeta|20|1|24.40")>
    <InlineData("RptPuntiVenditaVenditeCasse", "Alfa|1|1|10.40 ; Zeta|1|1|4.34 ; Zeta|2|1|24.40")>
    <InlineData("RptPuntiVenditaTenderCasse", "Alfa|1|Carta|10.40 ; Zeta|1|Contanti|4.34 ; Zeta|2|Carta|24.40")>
    <InlineData("RptPuntiVenditaTenderCasseAgg", "Carta|34.80 ; Contanti|4.34")>
    <InlineData("RptPuntiVenditaIVACasse", "Alfa|1|4.00|10.00|0.40 ; Zeta|1|4.00|3.00|0.12 ; Zeta|1|22.00|1.00|0.22 ; Zeta|2|22.00|20.00|4.40")>
    <InlineData("RptRepCassaGeneraleAgg", "Bevande|3.000|25.62 ; Frutta|5.000|13.52")>
    <InlineData("RptRepCassaInfoArtAgg", "Bevande|Acqua|1.000|1.22 ; Bevande|Vino|2.000|24.40 ; Frutta|Mele|5.000|13.52")>
    <InlineData("RptRepCassaInfoClientiAgg", "Bevande|1|25.62 ; Frutta|2|13.52")>
    <InlineData("RptRepCassaConfrontoDuePeriodiAgg", "Bevande|25.62|0.00 ; Frutta|13.52|8.00")>
    <InlineData("RptOperatoriCassaIncassato", "Anna|2|14.74 ; Bruno|1|24.40")>
    <InlineData("RptOperatoriCassaProduttivita", "Anna|2|6.000|7.37 ; Bruno|1|2.000|24.40")>
    <InlineData("RptGraficiAndamento7GG", "{0:dd/MM/yyyy}|6.00")>
    <InlineData("RptGraficiAndamento30GG", "{1:dd/MM/yyyy}|9.00 ; {0:dd/MM/yyyy}|6.00")>
    Public Sub Report_ShowsFiguresOfCheckedStoresAndDates(ReportID As String, Expected As String)
        Dim Html = RunReport(ReportID)

        Assert.Equal("PanelShowReport", SalesReportsTests.ShownPanel(Html))
        ' Singleline lets . span line breaks, and the lazy match stops at the report's own closing
        ' tags.
        Dim Report = Regex.Match(Html, "<div class=""frReport"">.*?</table></div>", RegexOptions.Singleline).Value
        ' Only table rows are read, so the title band's h3 text is skipped. Cell text is still
        ' HTML-encoded here.
        Dim Rows = Regex.Matches(Report, "<tr>(.*?)</tr>").Cast(Of Match)().
            Select(Function(r) String.Join("|", Regex.Matches(r.Groups(1).Value, "<td>(.*?)</td>").Cast(Of Match)().Select(Function(c) c.Groups(1).Value)))
        ' For the Grafici cases, {0} and {1} become today minus 2 and minus 20 days, in
        ' dd/MM/yyyy.
        Assert.Equal(String.Format(Expected, Today.AddDays(-2), Today.AddDays(-20)), String.Join(" ; ", Rows))
    End Sub

    <Fact>
    Public Sub UnknownReport_LoadsNothing_AndLeavesPanels()
        Dim Html = RunReport("RptSconosciuto")

        ' With an unknown ID, the page stays on the store-report menu and no report is drawn.
        Assert.Equal("MenuRptPuntiVendita", SalesReportsTests.ShownPanel(Html))
        Assert.DoesNotContain("frReport", Html)
    End Sub

End Class
