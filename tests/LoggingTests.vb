Imports System.IO
Imports Xunit

Public Class LoggingTests
	Inherits LoggerTest

	<Fact>
	Public Sub TelegramIsConvertedStoredAndShownForEachDataPointOfItsAddress()
		Start("Temperatur;9.001;15/7/1;°C", "Räknare;7.001;15/7/1;pulser")
		' 0C1A is raw 3098. As 9.001, E = 3098 >> 11 = 1 and M = 3098 And &H7FF = 1050, so the
		' value is 0.01 * 1050 * 2 = 21; as 7.001 it stays 3098.
		Send("15/7/1 0C1A")
		Assert.True(WaitFor(Function() Ctl("L_value").Text.StartsWith("3098")))
		Dim rows As ArrayList = LoggedRows()
		Assert.Equal(2, rows.Count)
		' logObject holds name, DPT and address joined by semicolons, and rows come in m_ID order,
		' one for each data point of the address.
		Assert.Equal({"Temperatur;9.001;15/7/1", "21", "°C"}, rows(0))
		Assert.Equal({"Räknare;7.001;15/7/1", "3098", "pulser"}, rows(1))
		Assert.Equal("3098 pulser" & vbNewLine & "21 °C" & vbNewLine, Ctl("L_value").Text)
		Assert.StartsWith(Today.ToString("yyyy-MM-dd") & ", ", Ctl("L_entry").Text)
		Assert.Contains(" - Räknare" & vbNewLine, Ctl("L_entry").Text)

		' The gateway's licence check refuses, so in demo mode the 1/1/1 telegram is dropped and
		' only the second 15/7/1 one adds its two rows, four in all.
		Send("1/1/1 0C1A")
		Send("15/7/1 0C1B")
		Assert.True(WaitFor(Function() LoggedRows().Count = 4))
	End Sub

	<Fact>
	Public Sub ExportWritesHeaderAndEveryRow()
		Start("Temperatur;9.001;15/7/1;°C")
		Send("15/7/1 0C1A")
		Assert.True(WaitFor(Function() LoggedRows().Count = 1))
		CloseMessageBoxes()
		' The culture is put back right after the click.
		Dim culture = Threading.Thread.CurrentThread.CurrentCulture
		Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")	'short date with slashes
		Raise(Ctl("B_export"), "OnClick", EventArgs.Empty)
		Threading.Thread.CurrentThread.CurrentCulture = culture
		' Under Mono the path's backslash is part of the file name, in the current folder.
		Dim lines() As String = File.ReadAllLines("Data\Log data-" & Today.ToString("yyyy-MM-dd") & ".csv")
		Assert.Equal(2, lines.Length)
		Assert.Equal("Log date;Log time;Value name;DPT type;Address;Value;Unit", lines(0))
		Assert.Matches("^\d{4}-\d\d-\d\d;\d\d\.\d\d:\d\d:\d+;Temperatur;9\.001;15/7/1;21;°C$", lines(1))
	End Sub

	<Fact>
	Public Sub StartWithoutDataFileRunsTheConfigurationProgram()
		' Start is given no points, so the data file can appear only if the window itself starts
		' the configuration program.
		CloseMessageBoxes()
		Start()
		Assert.True(WaitFor(Function() File.Exists("MiniLogger_Data.mdb")))
		Assert.True(logger.IsDisposed)
		Assert.Equal("", log.Text)						'the load stopped: no gateway
	End Sub

	<Fact>
	Public Sub StartWithDataFileThatFailsToOpenShowsErrorAndStops()
		File.WriteAllText("MiniLogger_Data.mdb", "")					'no tables
		CloseMessageBoxes()
		Start()
		Assert.True(logger.IsDisposed)
		Assert.Equal("", log.Text)
	End Sub
End Class
