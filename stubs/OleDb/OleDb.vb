' Stand-in for the Jet OLE DB provider (System.Data.OleDb with Microsoft.Jet.OLEDB.4.0): Mono's
' OleDb is not implemented and Jet is a Windows component. It hands the SQL, unchanged, on to
' SQLite through Mono.Data.Sqlite. The program compiles this file itself, off Windows only, since
' Visual Basic takes a type declared in source before System.Data's of the same name.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        ' Opens the file that the connection string's Data Source names, "\" mapped to this
        ' machine's separator.
        Public Sub New(cadena As String)
            Dim partes As New Common.DbConnectionStringBuilder With {.ConnectionString = cadena}
            Sqlite = New SqliteConnection("Data Source=" & partes("Data Source").ToString.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Sqlite As SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(sql As String, conexion As OleDbConnection)
            Sqlite = New SqliteCommand(sql, conexion.Sqlite)
            Parameters = New OleDbParameterCollection(Sqlite.Parameters)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Sqlite.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly comando As OleDbCommand

        Public Sub New(comando As OleDbCommand)
            Me.comando = comando
        End Sub

        Public Function Fill(datos As DataSet, tabla As String) As Integer
            Using adaptador As New SqliteDataAdapter(comando.Sqlite)
                Return adaptador.Fill(datos, tabla)
            End Using
        End Function
    End Class

    ' As in OLE DB, parameters bind by position to the "?" placeholders and their names are not
    ' kept (SQLite would take two of the same name for one).
    Public Class OleDbParameterCollection
        Private ReadOnly lista As SqliteParameterCollection

        Friend Sub New(lista As SqliteParameterCollection)
            Me.lista = lista
        End Sub

        Public Function AddWithValue(nombre As String, valor As Object) As SqliteParameter
            Return lista.AddWithValue(Nothing, valor)
        End Function

        Public Function Add(nombre As String, tipo As OleDbType, tamaño As Integer) As SqliteParameter
            Return lista.Add(Nothing, CType(tipo, DbType), tamaño)
        End Function
    End Class

    ' The OLE DB types that the program names, as the DbType that SQLite binds them with.
    Public Enum OleDbType
        [Integer] = DbType.Int32
        Binary = DbType.Binary
    End Enum

End Namespace
