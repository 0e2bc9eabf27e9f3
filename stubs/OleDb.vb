' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which exists only on Windows and
' which Mono's System.Data.OleDb does not implement. It holds only the members mainForm calls. The
' .mdb file named by Data Source is a SQLite file (schema: src/schema.sql), and every query goes to
' SQLite through Mono.Data.Sqlite, changed only where SQLite reads Jet SQL differently.
Namespace OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection

        ''' <summary>Opens the file named by Data Source; as with Jet, an absent file is an error.</summary>
        Public Sub Open()
            Dim settings As New Common.DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Sqlite = New SqliteConnection("Data Source=" & CStr(settings("Data Source")) & ";FailIfMissing=True")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, Sqlite.State)
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Private ReadOnly Command As SqliteCommand
        Private ReadOnly Connection As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            ' Jet's #date# literals become SQLite strings, and Month() reads the month of the
            ' "yyyy-MM-dd HH:mm:ss" text that AcqDateTime holds.
            sql = Text.RegularExpressions.Regex.Replace(sql, "#([^#]*)#", "'$1'")
            sql = Text.RegularExpressions.Regex.Replace(sql, "Month\((\w+)\)", "CAST(strftime('%m', $1) AS INTEGER)")
            Command = New SqliteCommand(sql)
            Me.Connection = connection
        End Sub

        ''' <summary>Positional ? parameters, as in OLE DB: the order of AddWithValue calls counts.</summary>
        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return New OleDbParameterCollection(Command.Parameters)
            End Get
        End Property

        Friend Function ForConnection() As SqliteCommand
            Command.Connection = Connection.Sqlite
            Return Command
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ForConnection().ExecuteReader())
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Parameters As SqliteParameterCollection

        Friend Sub New(ByVal parameters As SqliteParameterCollection)
            Me.Parameters = parameters
        End Sub

        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Parameters.AddWithValue(name, value)
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.Reader = reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return Reader(index)
            End Get
        End Property

        Public Function GetString(ByVal index As Integer) As String
            Return Reader.GetString(index)
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return New SqliteDataAdapter(SelectCommand.ForConnection()).Fill(dataTable)
        End Function
    End Class

End Namespace
