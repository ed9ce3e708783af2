Public Class MLSetting
	' lang holds Setting0 to Setting3: the caption, the title's label, the language's label
	' and the save button.
	Public Sub start(ByVal lang() As String)
		Me.Text = lang(0)
		L_titel.Text = lang(1)
		L_lang.Text = lang(2)
		B_save.Text = lang(3)
		T_titel.Text = My.Settings.Titel
		C_lang.SelectedItem = My.Settings.Lang
		Me.Show()
	End Sub

	Private Sub SaveClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles B_save.Click
		My.Settings.Titel = T_titel.Text
		My.Settings.Lang = C_lang.SelectedItem
		My.Settings.Save()
		Me.Close()
	End Sub
End Class
