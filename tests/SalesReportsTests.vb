Imports System.Text.RegularExpressions
Imports Xunit

Public Class SalesReportsTests

    ''' <summary>
    ''' These are the step panels; at any moment exactly one of them should be showing.
    ''' </summary>
    Private Shared ReadOnly Panels As String() = {"MenuRptPuntiVendita", "MenuRptRepCassa", "MenuRptOperatoriCassa", "MenuRptGrafici",
        "FiltroPuntiVendita", "FiltroIntervalloDate", "FiltroDoppioIntervalloDate", "PanelShowReport"}

    ''' <summary>The panel whose style says Display:block; every other one must say none.</summary>
    Friend Shared Function ShownPanel(Html As String) As String
        ' This matches the panels' exact style text, Display with a capital D, unlike RadWindow's
        ' lowercase display.
        Dim Shown = Panels.Where(Function(p) Html.Contains($"<div id=""{p}"" style=""Display:block;"">")).ToArray()
        ' Each panel not shown must still be in the HTML and hidden, so a missing panel fails too.
        Assert.All(Panels.Except(Shown), Sub(p) Assert.Contains($"<div id=""{p}"" style=""Display:none;"">", Html))
        ' This fails when no panel, or more than one, is shown.
        Return Assert.Single(Shown)
    End Function

    <Fact>
    Public Sub Opens_WithStoreMenu_Messages_AndActiveStores()
        Site.EnsureData()
        Dim Html = Site.GetPage("SalesReports.aspx", Site.Domain.Value.AuthCookie("1|it"))

        Assert.Equal("MenuRptPuntiVendita", ShownPanel(Html))
        Assert.Contains("name=""hfMsg_FiltroPuntiVenditaWarn"" id=""hfMsg_FiltroPuntiVenditaWarn"" value=""Selezionare almeno un Punto Vendita.""", Html)
        Assert.Contains("name=""hfMsg_FiltroIntervalloDateWarn"" id=""hfMsg_FiltroIntervalloDateWarn"" value=""Intervallo temporale NON corretto.""", Html)
        ' There are sixteen title fields, as many as the report IDs the ReportsTests theory runs.
        Assert.Equal(16, Regex.Matches(Html, "name=""hfMsg_RptTitle\w+""").Count)
        ' Each store row is matched as checkbox, code, one skipped cell, then name. Only codes of
        ' 900 and up are kept, so other rows in the database do not change the result.
        Dim Stores = Regex.Matches(Html, "<td><input [^>]*type=""checkbox""[^>]*/></td><td>(\d+)</td><td>[^<]*</td><td>([^<]*)</td>").Cast(Of Match)().
            Where(Function(m) CInt(m.Groups(1).Value) >= 900).Select(Function(m) m.Groups(1).Value & " " & m.Groups(2).Value)
        ' The expected order follows the names, not the codes, since 902 comes before 901.
        Assert.Equal({"902 Alfa", "905 Media", "901 Zeta"}, Stores)
    End Sub

    <Fact>
    Public Sub OpenWindows_RegistersScriptOpeningResolvedUrl()
        ' The page runs in the site's AppDomain with the application root at "/", so
        ' "~/SalesReports.aspx" resolves to /SalesReports.aspx.
        Dim Html = Site.Domain.Value.OpenWindowsPage("~/SalesReports.aspx")
        Assert.Contains("<script type = 'text/javascript'> window.open('/SalesReports.aspx');</script>", Html)
    End Sub

End Class
