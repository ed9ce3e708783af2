Imports System.Threading
Imports System.Windows.Forms
Imports System.Timers
Imports KNX_gateway
Imports DPT_info
Imports TB_sql
Imports System.IO

Public Class MiniLogger
	Dim produktFamilj As String = "MiniLogger"
	Dim produktVersion As String = "milo10"
	Dim appPath As String										'String for application path 
	Dim dataPath As String										'String for "All user data path"

	'Variables for moving the from
	Dim moveStatus As Boolean								'If mouse is down on watch area
	Dim moveX As Integer = 0										'Current mouse position on X-axis
	Dim moveY As Integer = 0										'Current mouse position on Y-axis

	Private WithEvents knx As KNX_connection				'KNX object
	Dim conv As DPT_info.DPT_info.DPT_conversion				'Conversion object
	Dim KNXAktiv As Boolean = False							'If KNXfor somereason dosen't work

	'Variable for datapoints from database
	Dim vName As ArrayList									'Saves names in array
	Dim vAdress As ArrayList								'Saves objects addresses
	Dim vDPT As ArrayList									'Saves datapoint type info
	Dim vUnit As ArrayList									'Saves objects units

	Dim buffer As ArrayList									'Buffer for storing values to view
	Dim rows As ArrayList									'Array for all lines to display
	Dim newInBuffer As Boolean								'New line in buffer to display
	Dim WithEvents pushTimer As System.Timers.Timer				'Timer for checking buffer

	Dim langMain() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}		'Storage for main language
	Dim langSetting() As String = {"", "", "", ""}		'Storage for setting language

	Dim mcS As MLSetting									'Object for the settings menu
	Dim mcO As MLOm											'Object for about menu
	Dim sql As TB_sql.TB_sql								'Object for database handling

	Private Sub Initiera( ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		appPath = Application.ExecutablePath     				'Gets application path
		' Keeps the trailing backslash so file names can be appended directly, e.g.
		' "C:\App\MiniLogger.exe" becomes "C:\App\".
		appPath = appPath.Substring(0, appPath.LastIndexOf("\") + 1)		'Cuts the last part

		dataPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
		' Drops the last folder of the all-users data path but keeps the backslash, so the
		' database file lives one level up.
		dataPath = dataPath.Substring(0, dataPath.LastIndexOf("\") + 1)
		' Runs before the database is opened; if the data file is missing, the configuration
		' program is started instead.
		checkData()
		If Me.IsDisposed Then Exit Sub							'Closed: the load stops here
			
		vName = New ArrayList: vAdress = New ArrayList: vDPT = New ArrayList: vUnit = New ArrayList
		buffer = ArrayList.Synchronized(New ArrayList): rows = New ArrayList
			
		Try
			'open database
			sql = New TB_sql.TB_sql()
			sql.open(dataPath, "MiniLogger_Data.mdb", "")

			readObjects()
		Catch ex As Exception
			MsgBox("Error opening database. Application will close!" & vbNewLine & "Inner exception: " & ex.Message)
			Me.Close()
			Exit Sub
		End Try

		' Language text is loaded only after the database step; until then every langMain
		' entry is "".
		getLangSettings()												'Get languagesetting
		T_log.ReadOnly = True
		addLog(langMain(1) & " " & Now(),True)							'load promt

			updateView()												'Update view
			conv = New DPT_info.DPT_info.DPT_conversion
			knx = New KNX_connection()
			'creates an endpoint and builds the adressStore
			Dim Stmp As String = ""
			Try
				 Stmp = knx.open("softDesk", produktFamilj, produktVersion, False)		'Opens gateway object, using autodiscovery
				 KNXAktiv = True
			Catch exP As Exception												'KNX gets an error
				
				MsgBox(exP.Message, MsgBoxStyle.Exclamation, "Error opening")			
			End Try

			' The display timer is created only when the gateway opened, so without it
			' buffered readings are never shown.
			If KNXAktiv = True Then										'If KNX is avtive the run this code
				addLog(langMain(8) & " " & langMain(9) & "...",True)
				addLog(langMain(10) & " " & langMain(5) & "!",True)
				If knx.getDemo() = True Then					
					addLog(langMain(11) & " " & langMain(12) & " KNX (demo)",True) 'messages while activating the gateway
					addLog(langMain(16) & " " & langMain(17) & " 15/7/1 " & langMain(0) & " 5 min",False)
				Else					
					addLog(langMain(11) & " " & langMain(12) & " KNX",True)	'messages while activating the gateway
					addLog(Stmp, False)
				End If

				pushTimer = New System.Timers.Timer
				pushTimer.SynchronizingObject = Me							'Elapsed runs on the window's thread
				AddHandler pushTimer.Elapsed, AddressOf PushTimerElapsed
				' Each tick moves at most one buffer entry, so a burst of readings appears at
				' one line per second.
				pushTimer.Interval = 1000
				pushTimer.Enabled = True
				pushTimer.Start()
			Else																	'If KNXI is not avtive
				addLog("X: " & langMain(6) & " " & langMain(7) & " " & langMain(13) & "!",True)
			End If
	End Sub

	Private Sub checkData()
		Try
			Dim data As New FileInfo(dataPath & "MiniLogger_Data.mdb")
			If data.Exists = False Then
				System.Diagnostics.Process.Start("MiniLogger Configuration.exe")
				Me.Close()
			End If
		Catch exc As Exception
			MsgBox("Error at startup" & vbNewLine & "Application will exit" & vbNewLine & "Message: " & exc.Message)
			Me.Close()
		End Try
	End Sub

	'
	'********************************************************************************************
	'**																						   **
	'**												KNX											   **
	'**																						   **
	'********************************************************************************************
	'
	Private Sub eventHandler(ByVal adress As String, ByVal data As Object) Handles knx.KNX_event
		' Every configured address is compared, so an address listed twice gives one database
		' row and one display line per match.
		For i = 0 To vAdress.Count() - 1						'Go thought all objects
			If vAdress(i) = adress Then							'If adress is saved

				Dim n As DateTime: Dim h, mi, s, st, dt As String 
					n = Now
					h = n.Hour: mi = n.Minute: s = n.Second
					
					' Pads to two digits, e.g. 9:05:07 becomes "09", "05", "07" and the
					' display time "09.05:07".
					If h.Length = 1 Then h = "0" & h
					If mi.Length = 1 Then mi = "0" & mi
					If s.Length = 1 Then s = "0" & s

					st = n.Date & ", " & h & "." & mi & ":" & s
					
					st = st & " - " & vName(i)
					dt = conv.fromDPT(vDPT(i), data, False)			'Convert data

					' The stored time adds unpadded milliseconds, e.g. "09.05:07:42". The
					' object field packs name, DPT and address with ";" so the export splits
					' them into separate columns.
					logData(n.Date, h & "." & mi & ":" & s & ":" & n.Millisecond, vName(i) & ";" & vDPT(i) & ";" & vAdress(i), dt, vUnit(i))
					' The "|" separates the time and name part from the value and unit, and
					' PushTimerElapsed splits on it; a "|" inside a name would move the split.
					buffer.Add(st & "|" & dt & " " & vUnit(i))

			End If
		Next

	End Sub

	Private Sub PushTimerElapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs)	'A timer for handling events
		If buffer.Count > 0 Then
			Try
				Dim tmpTimestring As String = "", val() As String					'Temporary arrays and strings
				Dim value As String = ""																		'Value to insert

				' Newest reading goes first; with 13 rows, RemoveRange(12, 1) drops the oldest
				' so at most 12 remain.
				rows.Insert(0, buffer(0))										'insert the new buffer entry as first line in rows
				buffer.RemoveAt(0)												'Remove first buffer entry
				If rows.Count() > 12 Then														'If hostory has more then 12 entries
					rows.RemoveRange(12, rows.Count() - 12)						'Remove the oldest in history
				End If

				' Both labels are rebuilt from the same rows in the same order, so time and
				' value lines stay aligned.
				For Each line As String In rows								'Save every line in rows to the tempstrings

					val = line.Split("|")										'Split the bufferentry
					tmpTimestring += val(0) & vbNewLine
					value += val(1) & vbNewLine
				Next

				L_entry.Text = tmpTimestring
				L_value.Text = value
			Catch exP As Exception
				MsgBox(exP.Message)
			End Try
		End If
	End Sub

	Private Sub logData(ByVal datum As String, ByVal tid As String, ByVal strObj As String, ByVal data As String, ByVal unit As String)
		Try
			' Single quotes are doubled so each value stays inside its quoted SQL literal,
			' e.g. "O'Neil" is stored from "O''Neil".
			sql.addRow("INSERT INTO loggerData (logDate, logTime, logObject, logValue, logUnit) " & _
					   "VALUES ('" & Replace(datum, "'", "''") & "', '" & Replace(tid, "'", "''") & "', '" & Replace(strObj, "'", "''") & "', '" & Replace(data, "'", "''") & "', '" & Replace(unit, "'", "''") & "')")
		Catch ex As Exception
			' A failed insert is only noted in the log; the reading is still added to the
			' display buffer.
			addLog("|x| Error saving data", True)
		End Try
	End Sub

	Private Sub exporteraData()
		Try
			Dim exTable As ArrayList						'Arraylist for holding the data

			' The name carries only the date and the writer appends, so a second export on the
			' same day adds the header and all rows again.
			Using fil As New StreamWriter(appPath & "Data\" & "Log data-" & Now.ToString("yyyy-MM-dd") & ".csv", True)
   			
   			' Sorting by m_ID writes the rows in insertion order.
   			exTable = sql.getTable("SELECT logDate, logTime, logObject, logValue, logUnit FROM loggerData ORDER BY m_ID ASC")

			fil.WriteLine("Log date;Log time;Value name;DPT type;Address;Value;Unit")
   			For Each rad As String() In exTable
   				fil.WriteLine(rad(0) & ";" & rad(1) & ";" & rad(2) & ";" & rad(3)  & ";" & rad(4))
   			Next
			End Using
   			MsgBox("Data has been exported to file:" & vbNewLine & appPath & "Data\" & "Log data-" & Now.ToString("yyyy-MM-dd") & ".csv")    		
   		Catch exc As Exception
   			MsgBox("Error exporting data to file")
   		End Try
	End Sub

	''' <summary>
	''' The four lists are filled in step, so one index refers to one data point; eventHandler
	''' depends on this.
	''' </summary>
	Private Sub readObjects()
		Try 
			Dim dbInput As ArrayList = sql.getTable("SELECT valName, valDPT, valAddress, valUnit FROM loggerObject")
			For Each rad As String() In dbInput
				vName.Add(rad(0))	
				vDPT.Add(rad(1))
				vAdress.Add(rad(2))
				vUnit.Add(rad(3))			
			Next
		Catch ex As Exception
			' Rethrown so the caller reports a database error and closes the window.
			Throw New Exception(ex.Message)
		End Try
	End Sub

	'
	'********************************************************************************************
	'**																						   **
	'**											SOFTWARE										   **
	'**																						   **
	'********************************************************************************************
	'
	'routine to get langauge files
	Private Sub getLangSettings()
		Try
			' The file name comes from the Lang setting, e.g. "Svenska" gives
			' "Lang_Svenska.tbx".
			Using file = New StreamReader("Lang_" & My.Settings.Lang & ".tbx")	'Open language file
			Dim line As String = ""										'Temporary variables
			Dim tmp() As String

			Do
				line = file.ReadLine()									'Read line
				If line IsNot Nothing Then								'Will continue cae fil has lines
					' Lines have the form key=value; only the text between the first and
					' second "=" is used as the value.
					tmp = line.Split("=")								'Split the line in two

					' Only these exact setting strings trigger the letter replacement below.
					If My.Settings.Lang = "Svenska" Or My.Settings.Lang = "Deutch" Then
						Try
							' The file spells å, ä and ö as aa, ae and oe, e.g. "Laeser"
							' becomes "Läser". A line without "=" is skipped here by the empty
							' catch.
							tmp(1) = tmp(1).Replace("aa", "å")				'Replace speciell letters
							tmp(1) = tmp(1).Replace("ae", "ä")
							tmp(1) = tmp(1).Replace("oe", "ö")
						Catch exc As Exception

						End Try
					End If

					If tmp(0).StartsWith("Main") Then							'if from main language
						' "Main4=..." fills langMain(4). The suffix must be 0 to 21, and for
						' Setting keys 0 to 3; any other index throws and closes the program
						' through the outer catch.
						langMain(tmp(0).Substring(4)) = tmp(1)				'Rad 0 --< md, main0
					ElseIf tmp(0).StartsWith("Setting") Then					'If from settings language
						langSetting(tmp(0).Substring(7)) = tmp(1)			'Row 0--< settings0
					End If
				End If
			Loop While line IsNot Nothing									'Will loop until file is empty
			End Using
		Catch exc As Exception												'if error
			MsgBox("FileNotFound: Lang_" & My.Settings.Lang & ".tbx!" & vbNewLine & "Program will close!")
			Me.Close()												
		End Try
	End Sub

	Private Sub updateView()
		addLog(langMain(2) & " " & langMain(3) & "...", False)
		Try
			T_titel.Text = My.Settings.Titel

			T_progName.Text = "MiniLogger " + langMain(0) & " KNX"
			

			If My.Settings.Lang = "Svenska" Then
				L_antal.Text = vName.Count() & " datapunkter"
			ElseIf My.Settings.Lang = "Deutch" Then
				L_antal.Text = vName.Count() & " data punkte"
			Else
				L_antal.Text = vName.Count() & " data points"
			End If

			addLog(langMain(4) & " " & langMain(5) & "!", False)
		Catch ex As Exception
			addLog("X: " & langMain(6) & " " & langMain(7) & " " & langMain(4) & "!", False)
		End Try
	End Sub

	Private Sub addLog(ByVal text As String, ByVal stat As Boolean)			'Function for handling prompt
		If stat = True Then T_status.Text = text									'If statusmesssage then show it in statusbar
		T_log.AppendText(text & vbNewLine)											'Insert message in log
	End Sub

	Private Sub settingChange(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
		' Removed first so reopening the dialog never registers this handler twice.
		RemoveHandler mcS.FormClosed, AddressOf settingChange

		' Reloaded so a changed language setting takes effect without a restart.
		getLangSettings()											'Get setting language
		updateView()												'Update view
		' Re-enables the window that SettingClick disabled while the dialog was open.
		Me.Enabled = True											'Enable window
	End Sub

	Private Sub omClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
		RemoveHandler mcO.FormClosed, AddressOf omClosed
		Me.Enabled = True
	End Sub


	'
	'********************************************************************************************
	'**																						   **
	'**									Events for controls									   **
	'**																						   **
	'********************************************************************************************
	'
	Private Sub SettingClick (ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_setting.Click
		mcS = New MLSetting									'Creates a form
		AddHandler mcS.FormClosed, AddressOf settingChange
		' Kept disabled until settingChange runs when the dialog closes.
		Me.Enabled = False										'Disable window
		mcS.start(langSetting)									'Start the setting form
	End Sub

	Private Sub OmClick (ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_om.Click
		mcO = New MLOm										'Creates a form
		AddHandler mcO.FormClosed, AddressOf omClosed
		Me.Enabled = False										'Disable window
		mcO.Show()												'Start the setting form
	End Sub

	Private Sub StatusClick(ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles T_status.Click
		If T_log.Visible = False Then						'If promptfield is off then
			T_log.Visible = True							'show it
		Else												'...else
			T_log.Visible = False							'Hide it
		End If
	End Sub

	Private Sub MoveForm (ByVal eventSender As System.Object,  ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TopPane.MouseMove		
		If moveStatus = True Then							'Is it true
			' moveX and moveY are the grab offset inside TopPane. Pressing at (20,10) and
			' moving to (25,12) shifts the window by (5,2), so the grab point stays under the
			' cursor.
			Me.SetDesktopLocation(Me.Location.X + eventArgs.X - moveX, Me.Location.Y + eventArgs.Y - moveY)	'Newlocation
		End If
	End Sub
	
	Private Sub TopPaneDown (ByVal eventSender As System.Object,  ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TopPane.MouseDown
		moveStatus = True									'activate movement mode		
		' Stored relative to TopPane, not the screen.
		moveX = eventArgs.X									'Save the press "position"
		moveY = eventArgs.Y	
	End Sub

	Private Sub TopPaneUp (ByVal eventSender As System.Object,  ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TopPane.MouseUp
		moveStatus = False										'Disable
	End Sub

	Private Sub CloseOver(ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_close.MouseEnter
		B_close.Image = My.Resources.Close_over			'Sets another image
	End Sub
	Private Sub CloseOut(ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_close.MouseLeave
		B_close.Image = My.Resources.Close_std			'Sets another image
	End Sub

	Private Sub CloseDown(ByVal eventSender As System.Object,  ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles B_close.MouseDown
		B_close.Image = My.Resources.Close_down			'Sets another image
	End Sub

	Private Sub CloseClick (ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_close.Click
		addLog( langMain( 14) & "...",True)				'Show message in statusfield
		B_close.Image = My.Resources.Close_over	   		 	'Sets another image

		' The gateway is closed only if it opened successfully.
		If KNXAktiv Then knx.close						'close gateway service
		sql.closeSql
		Me.Close()												'Close window	
	End Sub

	Private Sub MiniOver(ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_mini.MouseEnter
		B_mini.Image = My.Resources.Minimize_over			'Image change
	End Sub
	Private Sub MiniOut(ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_mini.MouseLeave
		B_mini.Image = My.Resources.Minimize_std			'Image change	
	End Sub
	Private Sub MiniDown(ByVal eventSender As System.Object,  ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles B_mini.MouseDown
		B_mini.Image = My.Resources.Minimize_down			'Image change	
	End Sub
	Private Sub MiniClick (ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_mini.Click
		B_mini.Image = My.Resources.Minimize_over			'Image change
		 Me.WindowState = System.Windows.Forms.FormWindowState.Minimized		'Minimize window
	End Sub

	''Generic functions for export button....
	Private Sub ExportClick (ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_export.Click
		' The cast holds because this handler is attached only to B_export, which is a Label.
		Dim labData As Label = CType(eventSender, Label)
		labData.Image = My.Resources.Knapp80_over
		exporteraData()
	End Sub

	Private Sub BOver(ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_export.MouseEnter
		Dim labData As Label = CType(eventSender, Label)
		labData.Image = My.Resources.Knapp80_over
	End Sub
	Private Sub BOut(ByVal eventSender As System.Object,  ByVal eventArgs As System.EventArgs) Handles B_export.MouseLeave
		Dim labData As Label = CType(eventSender, Label)
		labData.Image = My.Resources.Knapp80_std
	End Sub
	Private Sub BDown(ByVal eventSender As System.Object,  ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles B_export.MouseDown
		Dim labData As Label = CType(eventSender, Label)
		labData.Image = My.Resources.Knapp80_down
	End Sub

End Class
