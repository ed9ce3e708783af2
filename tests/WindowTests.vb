Imports System.Drawing
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

Public Class WindowTests
	Inherits LoggerTest

	<Fact>
	Public Sub StartShowsTitleDataPointsAndStartMessages()
		' Svenska was set by the base class, so the title, the count and the log messages are
		' expected in Swedish.
		Start("Temperatur;9.001;15/7/1;°C", "Räknare;7.001;15/7/1;pulser")
		Assert.True(logger.Visible)
		Assert.Equal(Global.MiniLogger.My.MySettings.Default.Titel, Ctl("T_titel").Text)
		Assert.Equal("MiniLogger för KNX", Ctl("T_progName").Text)
		Assert.Equal("2 datapunkter", Ctl("L_antal").Text)
		' The demo messages follow from the gateway's licence check always refusing, which also
		' limits traffic to 15/7/1 for five minutes.
		For Each message In {"Startad ", "Uppdaterar vy...", "Vy klar!", "Startar gateway...", "Gateway klar!", "Ansluten till KNX (demo)", "Endast adress 15/7/1 för 5 min"}
			Assert.Contains(message, log.Text)
		Next
		Assert.Equal("Ansluten till KNX (demo)", Ctl("T_status").Text)
	End Sub

	<Fact>
	Public Sub StatusLineShowsAndHidesTheLog()
		Start("Temperatur;9.001;15/7/1;°C")
		' The log starts hidden, and each click on the status line flips its visibility.
		Raise(Ctl("T_status"), "OnClick", EventArgs.Empty)
		Assert.True(log.Visible)
		Raise(Ctl("T_status"), "OnClick", EventArgs.Empty)
		Assert.False(log.Visible)
	End Sub

	<Fact>
	Public Sub DraggingTopPaneMovesTheWindowUntilReleased()
		Start("Temperatur;9.001;15/7/1;°C")
		Dim pane = Ctl("TopPane"), before As Point = logger.Location
		' MouseEventArgs takes button, clicks, x, y and delta: pressing at (20, 10) and moving to
		' (25, 12) shifts the window by (5, 2).
		Raise(pane, "OnMouseDown", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 20, 10, 0))
		Raise(pane, "OnMouseMove", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 0, 25, 12, 0))
		Assert.Equal(New Point(before.X + 5, before.Y + 2), logger.Location)
		Raise(pane, "OnMouseUp", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 25, 12, 0))
		' After the release, a move with no button leaves the window where it was.
		Raise(pane, "OnMouseMove", New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.None, 0, 40, 40, 0))
		Assert.Equal(New Point(before.X + 5, before.Y + 2), logger.Location)
	End Sub

	<Fact>
	Public Sub CloseButtonClosesGatewayAndWindow()
		Start("Temperatur;9.001;15/7/1;°C")
		Raise(Ctl("B_close"), "OnClick", EventArgs.Empty)
		Assert.True(logger.IsDisposed)
		' Binding port 3671 throws if the gateway still holds it, so the Using succeeding is the
		' check.
		Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 3671))	'the gateway freed its port
		End Using
	End Sub
End Class
