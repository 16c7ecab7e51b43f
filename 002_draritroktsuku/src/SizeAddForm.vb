''' <summary>
''' サイズ追加画面。OK で入力したサイズを PhotoSize.xml に保存する。
''' </summary>
Public Class SizeAddForm

    Private Sub SizeAddForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = MainForm.AppTitle & " - " & Label6.Text
    End Sub

    ''' <summary>
    ''' The caller reloads the list from PhotoSize.xml after the dialog, so the change is stored
    ''' here. Cancel stores nothing.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim sc As SizeSetCollection = CommonMethods.LoadPhotoSize()
        StoreSize(sc, New SizeSet(txtName.Text, nudHeight.Value, nudWidth.Value))
        CommonMethods.SavePhotoSize(sc)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Protected Overridable Sub StoreSize(sc As SizeSetCollection, sizeSet As SizeSet)
        sc.Add(sizeSet)
    End Sub

End Class
