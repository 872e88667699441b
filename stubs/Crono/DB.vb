' Stand-in for the maker's Crono.DB.SqlServer, Crono.Settings and Crono.Anag libraries: what the site
' calls of them, over MariaDB (MySqlConnector) in place of SQL Server.
Imports MySqlConnector

Namespace DB.SqlServer

    Public Class SqlServerRepository
        Implements IDisposable

        Public Class DBParams
            Public Property DBServer As String
            Public Property DBName As String
            Public Property DBUserName As String
            Public Property DBUserPwd As String

            Public Function ConnString(ConnectTimeout As Integer, CommandTimeout As Integer) As String
                Return New MySqlConnectionStringBuilder With {.Server = DBServer, .Database = DBName, .UserID = DBUserName, .Password = DBUserPwd,
                    .ConnectionTimeout = CUInt(ConnectTimeout), .DefaultCommandTimeout = CUInt(CommandTimeout)}.ConnectionString
            End Function
        End Class

        Protected ReadOnly Connection As MySqlConnection

        Public Sub New(Params As DBParams)
            Connection = New MySqlConnection(Params.ConnString(30, 30))
            Connection.Open()
        End Sub

        ''' <summary>Runs Sql with Params as its @parameters.</summary>
        Protected Function Query(Sql As String, Params As IDictionary(Of String, Object)) As DataTable
            Using cmd = New MySqlCommand(Sql, Connection)
                If Params IsNot Nothing Then
                    For Each p In Params
                        cmd.Parameters.AddWithValue(p.Key, p.Value)
                    Next
                End If
                Dim dt As New DataTable
                Using r = cmd.ExecuteReader()
                    dt.Load(r)
                End Using
                Return dt
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Connection.Dispose()
        End Sub
    End Class

End Namespace

Namespace Settings

    Public Class Utenti
        Inherits DB.SqlServer.SqlServerRepository

        Public Class Utente
            Public Property ID As Integer
            Public Property UserName As String
            Public Property Password As String

            Public Sub SetDefault()
                ID = -1
                UserName = String.Empty
                Password = String.Empty
            End Sub
        End Class

        Public Sub New(Params As DB.SqlServer.SqlServerRepository.DBParams)
            MyBase.New(Params)
        End Sub

        ''' <summary>The ID of the user with that name, or -1.</summary>
        Public Function GetItemID(UserName As String) As Integer
            Dim dt = Query("SELECT ID FROM Utenti WHERE UserName = @UserName", New Dictionary(Of String, Object) From {{"@UserName", UserName}})
            Return If(dt.Rows.Count = 0, -1, CInt(dt.Rows(0)("ID")))
        End Function

        Public Function GetItem(ID As Integer) As Utente
            Dim r = Query("SELECT ID, UserName, Password FROM Utenti WHERE ID = @ID", New Dictionary(Of String, Object) From {{"@ID", ID}}).Rows(0)
            Return New Utente With {.ID = CInt(r("ID")), .UserName = CStr(r("UserName")), .Password = CStr(r("Password"))}
        End Function
    End Class

End Namespace

Namespace Anag

    Public MustInherit Class AnagBase
        Inherits DB.SqlServer.SqlServerRepository

        Private ReadOnly TableName As String

        Protected Sub New(Params As DB.SqlServer.SqlServerRepository.DBParams, TableName As String)
            MyBase.New(Params)
            Me.TableName = TableName
        End Sub

        ''' <summary>Those columns of the table, rows that match Filter, in OrderBy order (both given SQL),
        ''' with FilterParams as the filter's @parameters and at most MaxRows rows when it is given.</summary>
        Public Function ItemList(Columns() As String, Filter As String, OrderBy As String, FilterParams As IDictionary(Of String, Object), MaxRows As Integer?) As DataTable
            Dim Sql = $"SELECT {String.Join(", ", Columns)} FROM {TableName}"
            If Not String.IsNullOrEmpty(Filter) Then Sql &= " WHERE " & Filter
            If Not String.IsNullOrEmpty(OrderBy) Then Sql &= " ORDER BY " & OrderBy
            If MaxRows.HasValue Then Sql &= " LIMIT " & MaxRows.Value
            Return Query(Sql, FilterParams)
        End Function
    End Class

    Public Class PuntiVendita
        Inherits AnagBase

        Public Sub New(Params As DB.SqlServer.SqlServerRepository.DBParams)
            MyBase.New(Params, "PuntiVendita")
        End Sub
    End Class

End Namespace
