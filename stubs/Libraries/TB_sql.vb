' Stand-in for the outside TB_sql database library, here over SQLite with Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace TB_sql
	Public Class TB_sql
		Private conn As SqliteConnection

		' Fails when the file is missing, as the real database does. SQLite here takes no password.
		Public Sub open(ByVal path As String, ByVal file As String, ByVal password As String)
			conn = New SqliteConnection("Data Source=" & path & file & ";FailIfMissing=True")
			conn.Open()
		End Sub

		' The rows as String(), one a row.
		Public Function getTable(ByVal sql As String) As ArrayList
			Dim table As New ArrayList
			Using cmd As New SqliteCommand(sql, conn), reader As SqliteDataReader = cmd.ExecuteReader()
				While reader.Read()
					Dim row(reader.FieldCount - 1) As String
					For i = 0 To row.Length - 1
						row(i) = reader(i).ToString()
					Next
					table.Add(row)
				End While
			End Using
			Return table
		End Function

		Public Sub addRow(ByVal sql As String)
			Using cmd As New SqliteCommand(sql, conn)
				cmd.ExecuteNonQuery()
			End Using
		End Sub

		Public Sub closeSql()
			conn.Close()
		End Sub
	End Class
End Namespace
