''' <summary>
''' Fills the option dialog's controls from the saved My.Settings values when it loads, and copies
''' the controls back into My.Settings only when OK is clicked.
''' </summary>
Public Class OptionSettingForm

#Region "設定画面Load"
    Private Sub SettingForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Text = MainForm.AppTitle & " - オプション設定"

        ' Any exception while loading, such as a stored quality or size outside a NumericUpDown's
        ' Minimum to Maximum range, skips every later assignment and leaves those controls at
        ' their designer defaults.
        Try
            cbxFnameIchi.SelectedItem = My.Settings.FnameIchi
            tbxFnameText.Text = My.Settings.FnameText
            If My.Settings.OutputSetting = True Then
                rdbOutput.Checked = True
            Else
                rdbOutput2.Checked = True
            End If
            If My.Settings.MovingLimit = True Then
                rdbMovingLimit.Checked = True
            Else
                rdbNoMovingLimit.Checked = True
            End If

            nudQuality.Value = My.Settings.OutputQuality
            nudFileSize.Value = My.Settings.OutputFileSize
            If My.Settings.OutputByQuality = True Then
                rdbQuality.Checked = True
            Else
                rdbFileSize.Checked = True
            End If
            cbxJpegOnly.Checked = My.Settings.OutputJpegOnly
        Catch ex As Exception
        End Try

    End Sub
#End Region


    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If rdbOutput.Checked = True Then
            My.Settings.OutputSetting = True
        Else
            My.Settings.OutputSetting = False
        End If
        ' When no item is selected, SelectedItem is Nothing, so Nothing is stored.
        My.Settings.FnameIchi = cbxFnameIchi.SelectedItem
        My.Settings.FnameText = tbxFnameText.Text
        ' The setting comes from rdbMovingLimit alone, so it is False whenever that button is
        ' unchecked.
        My.Settings.MovingLimit = rdbMovingLimit.Checked

        If rdbQuality.Checked = True Then
            My.Settings.OutputByQuality = True
        Else
            My.Settings.OutputByQuality = False
        End If
        My.Settings.OutputQuality = nudQuality.Value
        My.Settings.OutputFileSize = nudFileSize.Value
        My.Settings.OutputJpegOnly = cbxJpegOnly.Checked

        ' For a dialog shown with ShowDialog, this closes it and returns OK to the caller.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
