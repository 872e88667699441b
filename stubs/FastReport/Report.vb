' Plain stand-in for FastReport .NET's report engine: reads the subset of the .frx report format that
' the site's reports use (one data connection, one table data source, parameters, a title band and a
' data band of text objects) and writes it as plain HTML. It is not a report renderer.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Xml.Linq
Imports MySqlConnector

Public Class DataConnection
    Public Property ConnectionString As String
End Class

Public Class ReportDictionary
    Public ReadOnly Property Connections As New List(Of DataConnection)
    Public ReadOnly Property Parameters As New Dictionary(Of String, Object)
End Class

Public Class PrintSettings
    Public Property Copies As Short = 1
End Class

Public Class Report
    Private Xml As XElement
    Private Source As XElement

    Public Property Dictionary As New ReportDictionary
    Public Property PrintSettings As New PrintSettings

    ''' <summary>Loads an .frx file, replacing the whole report; "\" counts as a path separator, as on Windows.</summary>
    Public Sub Load(FileName As String)
        Xml = XElement.Load(FileName.Replace("\"c, Path.DirectorySeparatorChar))
        Dictionary = New ReportDictionary
        PrintSettings = New PrintSettings
        Dim Dict = Xml.Element("Dictionary")
        Dim Connections = Dict.Elements().Where(Function(x) x.Name.LocalName.EndsWith("DataConnection")).ToList()
        For Each c In Connections
            Dictionary.Connections.Add(New DataConnection With {.ConnectionString = CStr(c.Attribute("ConnectionString"))})
        Next
        Source = Connections(0).Element("TableDataSource")
        For Each p In Dict.Elements("Parameter")
            Dictionary.Parameters.Add(CStr(p.Attribute("Name")), Nothing)
        Next
    End Sub

    Public Sub SetParameterValue(Name As String, Value As Object)
        If Not Dictionary.Parameters.ContainsKey(Name) Then Throw New ArgumentException($"The report has no parameter {Name}.")
        Dictionary.Parameters(Name) = Value
    End Sub

    ''' <summary>Runs the data source's SelectCommand, its command parameters bound to the report's
    ''' parameters, and writes the title band and one row per data row.</summary>
    Friend Sub Render(writer As TextWriter)
        If Xml Is Nothing Then Return
        Dim Rows As New DataTable
        Using cn = New MySqlConnection(Dictionary.Connections(0).ConnectionString), cmd = New MySqlCommand(CStr(Source.Attribute("SelectCommand")), cn)
            For Each p In Source.Elements("CommandParameter")
                cmd.Parameters.AddWithValue("@" & CStr(p.Attribute("Name")), Dictionary.Parameters(CStr(p.Attribute("Expression")).Trim("["c, "]"c)))
            Next
            cn.Open()
            Using r = cmd.ExecuteReader()
                Rows.Load(r)
            End Using
        End Using
        Dim Page = Xml.Element("ReportPage")
        writer.Write("<div class=""frReport"">")
        For Each t In Page.Element("ReportTitleBand").Elements("TextObject")
            writer.Write($"<h3>{HttpUtility.HtmlEncode(Expand(CStr(t.Attribute("Text")), Nothing, Nothing))}</h3>")
        Next
        Dim Band = Page.Element("DataBand")
        Dim SourceName = CStr(Band.Attribute("DataSource"))
        writer.Write("<table>")
        For Each Row As DataRow In Rows.Rows
            writer.Write("<tr>")
            For Each t In Band.Elements("TextObject")
                writer.Write($"<td>{HttpUtility.HtmlEncode(Expand(CStr(t.Attribute("Text")), SourceName, Row))}</td>")
            Next
            writer.Write("</tr>")
        Next
        writer.Write("</table></div>")
    End Sub

    ''' <summary>The text with [Parameter] and [Source.Column] replaced by their values.</summary>
    Private Function Expand(Text As String, SourceName As String, Row As DataRow) As String
        Return Regex.Replace(Text, "\[([^\]]+)\]",
            Function(m)
                Dim Name = m.Groups(1).Value
                Dim Value = If(Row IsNot Nothing AndAlso Name.StartsWith(SourceName & "."), Row(Name.Substring(SourceName.Length + 1)), Dictionary.Parameters(Name))
                Return Convert.ToString(Value, CultureInfo.InvariantCulture)
            End Function)
    End Function
End Class
