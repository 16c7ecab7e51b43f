''' <summary>
''' サイズ編集画面。開いたときの名称のサイズを、入力したサイズに置き換える。
''' </summary>
Public Class SizeEditForm
    Inherits SizeAddForm

    Private _originalName As String

    ''' <summary>
    ''' The caller fills txtName before ShowDialog, so the name read here is the one being edited.
    ''' </summary>
    Private Sub SizeEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _originalName = txtName.Text
        Label6.Text = "サイズ編集"
        Me.Text = MainForm.AppTitle & " - " & Label6.Text
    End Sub

    Protected Overrides Sub StoreSize(sc As SizeSetCollection, sizeSet As SizeSet)
        sc.Items(sc.IndexOf(_originalName)) = sizeSet
    End Sub

End Class
