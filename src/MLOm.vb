''' <summary>
''' About box: loading shows the application's version in L_version, and the OK button closes the
''' form.
''' </summary>
Public Class MLOm
	Private Sub OmLoad(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		L_version.Text = "Version " & My.Application.Info.Version.ToString()
	End Sub

	Private Sub OkClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles B_ok.Click
		Me.Close()
	End Sub
End Class
