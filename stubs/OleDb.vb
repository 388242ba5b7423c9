' Stand-in for System.Data.OleDb with the Microsoft.Jet.OLEDB.4.0 engine, which Mono does not implement and
' which is a Windows component. Compiled into the program only off Windows; it holds just what Form1 calls.
' The Data Source names the export, which here is an SQLite database under its .mdb name; the work is handed
' on to Mono.Data.Sqlite.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String

        ' A missing file fails when the adapter opens it, as with Jet; it is not created.
        Friend Function ToSqlite() As Mono.Data.Sqlite.SqliteConnection
            Dim builder As New Common.DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Return New Mono.Data.Sqlite.SqliteConnection("Data Source=" & CStr(builder("Data Source")) & ";FailIfMissing=True")
        End Function
    End Class

    Public Class OleDbDataAdapter
        Friend ReadOnly Adapter As Mono.Data.Sqlite.SqliteDataAdapter

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            ' Jet's "DELETE * FROM" is "DELETE FROM" in SQLite.
            Adapter = New Mono.Data.Sqlite.SqliteDataAdapter(selectCommandText.Replace("DELETE * FROM", "DELETE FROM"), selectConnection.ToSqlite())
        End Sub

        Public Function Fill(dataTable As DataTable) As Integer
            Return Adapter.Fill(dataTable)
        End Function

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return Adapter.Fill(dataSet, srcTable)
        End Function

        Public Function Update(dataSet As DataSet, srcTable As String) As Integer
            Return Adapter.Update(dataSet, srcTable)
        End Function
    End Class

    ''' <summary>Makes the INSERT that the adapter's Update runs, from its SELECT.</summary>
    Public Class OleDbCommandBuilder
        Private ReadOnly Builder As Mono.Data.Sqlite.SqliteCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            Builder = New Mono.Data.Sqlite.SqliteCommandBuilder(adapter.Adapter)
        End Sub
    End Class

End Namespace
