' Stand-in for the Jet OLE DB provider (System.Data.OleDb, "Microsoft.Jet.OLEDB.4.0"), which Mono
' does not implement. It defines only the members 001_PririLor calls and hands them on to SQLite
' through Mono.Data.Sqlite: the connection string's Data Source (an .mdb file) is a SQLite file,
' `?` placeholders bind in the order the parameters are added, Jet's TRUE/FALSE are SQLite's
' keywords. The schema of the three databases lies in schema/.

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(connectionString As String)
            Dim Datei As String = ""
            For Each Teil As String In connectionString.Split(";"c)
                Dim Paar() As String = Teil.Split(New Char() {"="c}, 2)
                If Paar.Length = 2 AndAlso Paar(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then Datei = Paar(1).Trim()
            Next
            ' Like Jet, opening a missing file fails instead of creating it.
            Sqlite = New SqliteConnection("Data Source=" & Datei & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Werte As New List(Of Object)

        ' OLE DB binds by position, so the name is not used.
        Public Sub AddWithValue(parameterName As String, value As Object)
            Werte.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function SqliteBefehl() As SqliteCommand
            Dim Befehl As New SqliteCommand(CommandText, Connection.Sqlite)
            For Each Wert As Object In Parameters.Werte
                Befehl.Parameters.Add(New SqliteParameter() With {.Value = Wert})
            Next
            Return Befehl
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(SqliteBefehl().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return SqliteBefehl().ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Leser As SqliteDataReader

        Friend Sub New(leser As SqliteDataReader)
            Me.Leser = leser
        End Sub

        Public Function Read() As Boolean
            Return Leser.Read()
        End Function

        ' A NULL column gives DBNull.Value, as with Jet.
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return Leser(name)
            End Get
        End Property

        Public Sub Close()
            Leser.Close()
        End Sub
    End Class

End Namespace
