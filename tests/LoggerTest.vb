Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports Xunit

' All tests share the KNX port and the current folder: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test runs in a temporary folder of its own, the program's current folder, with the
' language files and the configuration program; My.Settings is put back afterwards.
Public MustInherit Class LoggerTest
	Implements IDisposable

	Private Shared ReadOnly settings As Global.MiniLogger.My.MySettings = Global.MiniLogger.My.MySettings.Default
	Private ReadOnly output As String = AppDomain.CurrentDomain.BaseDirectory
	Private ReadOnly oldFolder As String = Directory.GetCurrentDirectory()
	Private ReadOnly oldLang As String = settings.Lang
	Private ReadOnly oldTitel As String = settings.Titel
	Protected ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
	Protected logger As Global.MiniLogger.MiniLogger
	Protected closeButton, log As Control
	Private closer As Timer

	Protected Sub New()
		Directory.CreateDirectory(folder)
		For Each f In Directory.GetFiles(output, "Lang_*.tbx").Concat({Path.Combine(output, "MiniLogger Configuration.exe")})
			File.Copy(f, Path.Combine(folder, Path.GetFileName(f)))
		Next
		Directory.SetCurrentDirectory(folder)
		settings.Lang = "Svenska"
		Control.CheckForIllegalCrossThreadCalls = True				'a control set off its own thread throws
	End Sub

	' Makes the data file with the configuration program, one data point a "name;DPT;address;unit",
	' then starts the window.
	Protected Sub Start(ParamArray points() As String)
		If points.Length > 0 Then
			Process.Start("MiniLogger Configuration.exe", """" & String.Join(""" """, points) & """").WaitForExit()
		End If
		logger = New Global.MiniLogger.MiniLogger
		closeButton = Ctl("B_close") : log = Ctl("T_log")
		logger.Show()
		Application.DoEvents()
	End Sub

	Protected Function Ctl(ByVal name As String) As Control
		Return logger.Controls.Find(name, True)(0)
	End Function

	' Raises a control's event as Windows Forms does, e.g. "OnClick".
	Protected Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
		GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
	End Sub

	Protected Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
		Dim until As DateTime = Now.AddSeconds(10)
		Do Until condition()
			If Now > until Then Return False
			Application.DoEvents()
			Threading.Thread.Sleep(20)
		Loop
		Return True
	End Function

	Protected Shared Sub Send(ByVal telegram As String)
		Using udp As New UdpClient()
			Dim data() As Byte = Encoding.ASCII.GetBytes(telegram)
			udp.Send(data, data.Length, "127.0.0.1", 3671)
		End Using
	End Sub

	Protected Shared Function LoggedRows() As ArrayList
		Dim db As New Global.TB_sql.TB_sql
		db.open("", "MiniLogger_Data.mdb", "")
		LoggedRows = db.getTable("SELECT logObject, logValue, logUnit FROM loggerData ORDER BY m_ID")
		db.closeSql()
	End Function

	' Closes every message box that the program shows until the test ends.
	Protected Sub CloseMessageBoxes()
		closer = New Timer With {.Interval = 100}
		AddHandler closer.Tick, Sub()
									For Each f As Form In Application.OpenForms
										If f.GetType().Name = "MessageBoxForm" Then f.Close() : Exit For
									Next
								End Sub
		closer.Start()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If logger IsNot Nothing AndAlso logger.Visible Then Raise(closeButton, "OnClick", EventArgs.Empty)
		If closer IsNot Nothing Then closer.Dispose()
		settings.Lang = oldLang
		settings.Titel = oldTitel
		settings.Save()
		Directory.SetCurrentDirectory(oldFolder)
		Directory.Delete(folder, True)
	End Sub
End Class
