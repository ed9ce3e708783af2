Imports System.Windows.Forms
Imports Xunit

Public Class DialogTests
	Inherits LoggerTest

	<Fact>
	Public Sub SettingsChangeTitleAndLanguageAndEnableTheWindowAgain()
		' Two data points share address 15/7/1, and the base class set Svenska, so the dialog's
		' texts are expected in Swedish.
		Start("Temperatur;9.001;15/7/1;°C", "Räknare;7.001;15/7/1;pulser")
		Raise(Ctl("B_setting"), "OnClick", EventArgs.Empty)
		Dim dialog As Global.MiniLogger.MLSetting = Application.OpenForms.OfType(Of Global.MiniLogger.MLSetting)().Single()
		Assert.False(logger.Enabled)
		' MLSetting.start sets these four from its lang array in order: caption, title label,
		' language label and save button.
		Assert.Equal({"Inställningar", "Titel", "Språk", "Spara"}, {dialog.Text, dialog.L_titel.Text, dialog.L_lang.Text, dialog.B_save.Text})
		Assert.Equal(Global.MiniLogger.My.MySettings.Default.Titel, dialog.T_titel.Text)
		Assert.Equal("Svenska", dialog.C_lang.SelectedItem)

		dialog.T_titel.Text = "Mitt hus"
		dialog.C_lang.SelectedItem = "English"
		' Saving writes the title and language to My.Settings and closes the dialog; the main
		' window then shows the new title, English texts and the same point count, and is enabled
		' again.
		Raise(dialog.B_save, "OnClick", EventArgs.Empty)
		Assert.Equal("Mitt hus", Ctl("T_titel").Text)
		Assert.Equal("2 data points", Ctl("L_antal").Text)
		Assert.Equal("MiniLogger for KNX", Ctl("T_progName").Text)
		Assert.True(logger.Enabled)
	End Sub

	<Fact>
	Public Sub AboutBoxDisablesTheWindowUntilClosed()
		Start("Temperatur;9.001;15/7/1;°C")
		Raise(Ctl("B_om"), "OnClick", EventArgs.Empty)
		Dim about As Global.MiniLogger.MLOm = Application.OpenForms.OfType(Of Global.MiniLogger.MLOm)().Single()
		Assert.False(logger.Enabled)
		Raise(about.B_ok, "OnClick", EventArgs.Empty)
		Assert.True(logger.Enabled)
	End Sub
End Class
