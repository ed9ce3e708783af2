' Stand-in for "MiniLogger Configuration", the outside program that MiniLogger starts when its
' data file is missing. In the current folder it creates MiniLogger_Data.mdb with its tables
' where they are missing, and adds one data point for each argument "name;DPT;address;unit".
Imports Mono.Data.Sqlite

Module Configuration
	Sub Main(ByVal args() As String)
		Using conn As New SqliteConnection("Data Source=MiniLogger_Data.mdb")
			conn.Open()
			Using cmd As New SqliteCommand("CREATE TABLE IF NOT EXISTS loggerObject (valName TEXT, valDPT TEXT, valAddress TEXT, valUnit TEXT); " &
					"CREATE TABLE IF NOT EXISTS loggerData (m_ID INTEGER PRIMARY KEY AUTOINCREMENT, logDate TEXT, logTime TEXT, logObject TEXT, logValue TEXT, logUnit TEXT)", conn)
				cmd.ExecuteNonQuery()
			End Using
			For Each point In args
				Dim v() As String = point.Split(";"c)
				If v.Length <> 4 Then
					Console.Error.WriteLine("Skipped """ & point & """: give name;DPT;address;unit")
					Continue For
				End If
				Using cmd As New SqliteCommand("INSERT INTO loggerObject (valName, valDPT, valAddress, valUnit) VALUES (@name, @dpt, @address, @unit)", conn)
					cmd.Parameters.AddWithValue("@name", v(0))
					cmd.Parameters.AddWithValue("@dpt", v(1))
					cmd.Parameters.AddWithValue("@address", v(2))
					cmd.Parameters.AddWithValue("@unit", v(3))
					cmd.ExecuteNonQuery()
				End Using
				Console.WriteLine("Added data point " & point)
			Next
		End Using
	End Sub
End Module
