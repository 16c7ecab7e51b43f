' Hooks application events: on shutdown the user settings are saved, and an unhandled exception's
' message and stack trace are shown in a modal ExceptionForm.
Namespace My

	Partial Friend Class MyApplication

		Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shutdown
			My.Settings.Save()
		End Sub

		Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
			Dim exForm As New draritro.cmnlib.ExceptionForm()

			exForm.Msg = e.Exception.Message
			exForm.Trace = e.Exception.StackTrace

			exForm.ShowDialog()
		End Sub

	End Class

End Namespace
