' Stand-in for the Jet OLE DB provider and its .mdb file, which can't be had here: Mono's
' System.Data.OleDb is not implemented. It holds only the members that the program calls and
' hands the work on to Mono.Data.Sqlite, so NewBabyDB.mdb is an SQLite file. The Jet password is
' ignored; unnamed ? parameters are bound in the order they were added, as OLE DB does.
Namespace System.Data.OleDb

    Public Class OleDbConnection

        Friend conSqlite As Mono.Data.Sqlite.SqliteConnection
        Private strPath As String = ""

        Public Sub New(ByVal connectionString As String)

            For Each strPart As String In connectionString.Split(";"c)
                If strPart.Trim().StartsWith("Data Source=", StringComparison.OrdinalIgnoreCase) Then
                    strPath = strPart.Trim().Substring(12).Replace("\", "/")
                End If
            Next

            conSqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)

        End Sub

        ''' <summary>
        ''' Refuses a file that does not exist, as Jet does, instead of letting SQLite create it.
        ''' </summary>
        Public Sub Open()

            If Not IO.File.Exists(strPath) Then
                Throw New IO.FileNotFoundException("Could not find file '" & strPath & "'.")
            End If

            conSqlite.Open()

        End Sub

        Public Sub Close()
            conSqlite.Close()
        End Sub

    End Class

    Public Class OleDbCommand

        Private cmdSqlite As Mono.Data.Sqlite.SqliteCommand

        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            cmdSqlite = New Mono.Data.Sqlite.SqliteCommand(cmdText, connection.conSqlite)
            Parameters = New OleDbParameterCollection(cmdSqlite)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(cmdSqlite.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return cmdSqlite.ExecuteNonQuery()
        End Function

    End Class

    Public Class OleDbParameterCollection

        Private cmdSqlite As Mono.Data.Sqlite.SqliteCommand

        Friend Sub New(ByVal command As Mono.Data.Sqlite.SqliteCommand)
            cmdSqlite = command
        End Sub

        ''' <summary>
        ''' The name is not bound: OLE DB parameters are positional.
        ''' </summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            cmdSqlite.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = value})
        End Sub

    End Class

    Public Class OleDbDataReader

        Private drSqlite As Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(ByVal reader As Mono.Data.Sqlite.SqliteDataReader)
            drSqlite = reader
        End Sub

        Public Function Read() As Boolean
            Return drSqlite.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return drSqlite(name)
            End Get
        End Property

    End Class

End Namespace
