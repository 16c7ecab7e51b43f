''' <summary>
''' メイン画面。写真を開き、サイズを選んで範囲を決め、トリミングした画像を保存する。
''' </summary>
Public Class MainForm

#Region "プロパティ"
    ''' <summary>
    ''' The program's title. The title bar shows it, and the dialogs put it before their own.
    ''' </summary>
    Public Const AppTitle As String = "待ち受け画像トリミング"

    ''' <summary>
    ''' The phones and their screen sizes for the size search, read from MobileNameList.xml beside
    ''' the program.
    ''' </summary>
    Public Shared ReadOnly _mobileNameList As MobileNameList = LoadMobileNameList()

    ''' <summary>
    ''' Runs once, from the shared field initializer, the first time MainForm is used. The file is
    ''' looked up in the folder of the program's assembly rather than the working directory, and
    ''' only the DataSet's table named nameList is handed to MobileNameList.
    ''' </summary>
    Private Shared Function LoadMobileNameList() As MobileNameList
        Dim data As New DataSet()
        data.ReadXml(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MainForm).Assembly.Location), "MobileNameList.xml"))
        Return New MobileNameList(data.Tables("nameList"))
    End Function
#End Region

#Region "フォーム"
    ''' <summary>
    ''' The preview box and MovingLimit are handed to the canvas here, before any image can be
    ''' opened; SetImageMenus then sets the image items from ImageFlg.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = AppTitle
        MainCanvas1.PreviewPictureBox = pbxPreview
        MainCanvas1.MovingLimit = My.Settings.MovingLimit
        SetImageMenus()
    End Sub

    ''' <summary>
    ''' The canvas reads the size in use at the last exit in its own Load, which has run by now.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SizeSelector1.LoadSizeSet(MainCanvas1.Settings.PhotoSizeSet.Name)
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The question is asked only while an image is loaded and SavedFlg is still false;
        ' answering No cancels the close, so FormClosed and its settings save do not run.
        If MainCanvas1.ImageFlg AndAlso Not MainCanvas1.SavedFlg Then
            If MessageBox.Show("トリミングした画像が保存されていません。保存せずに終了しますか？", AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub MainForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Every completed close writes MainCanvas1.Settings to DefaultSettings.xml through
        ' CommonMethods. ChangePhotoSize keeps that object's PhotoSizeSet current.
        CommonMethods.SaveDefault(MainCanvas1.Settings)
    End Sub
#End Region

#Region "キャンバスのイベント"
    Private Sub MainCanvas1_StatusMessage(str As String) Handles MainCanvas1.StatusMessage
        ToolStripStatusLabel1.Text = str
    End Sub

    ''' <summary>
    ''' The items that act on the image are enabled only while an image is set.
    ''' </summary>
    Private Sub SetImageMenus() Handles MainCanvas1.ImageSetted
        ' Runs on ImageSetted, from Load and after a failed open. Each listed item takes ImageFlg,
        ' so after an open that failed all ten are disabled again.
        For Each item As ToolStripMenuItem In New ToolStripMenuItem() {名前を付けて保存AToolStripMenuItem, イメージとしてコピーCToolStripMenuItem, _
                右回転ToolStripMenuItem, 左回転ToolStripMenuItem, 傾き補正水平ToolStripMenuItem, 傾き補正垂直ToolStripMenuItem, _
                明るさコントラストToolStripMenuItem, 色あいToolStripMenuItem, オートトリミングToolStripMenuItem, パスポートトリミングToolStripMenuItem}
            item.Enabled = MainCanvas1.ImageFlg
        Next
    End Sub

    ''' <summary>
    ''' The undo and redo items follow the canvas's own flags each time it reports a change.
    ''' </summary>
    Private Sub MainCanvas1_UndoEnableChanged() Handles MainCanvas1.UndoEnableChanged
        元に戻すUToolStripMenuItem.Enabled = MainCanvas1.UndoEnabled
    End Sub

    Private Sub MainCanvas1_RedoEnableChanged() Handles MainCanvas1.RedoEnableChanged
        やり直しRToolStripMenuItem.Enabled = MainCanvas1.RedoEnabled
    End Sub

    ''' <summary>
    ''' Without a frame there is nothing to preview; creating one rebuilds the preview from the
    ''' canvas.
    ''' </summary>
    Private Sub MainCanvas1_SelectedRegionDeleted() Handles MainCanvas1.SelectedRegionDeleted
        pbxPreview.Image = Nothing
    End Sub

    Private Sub MainCanvas1_SelectedRegionCreated() Handles MainCanvas1.SelectedRegionCreated
        pbxPreview.Image = MainCanvas1.PreviewImage()
    End Sub
#End Region

#Region "サイズ"
    Private Sub SizeSelector1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles SizeSelector1.ItemSelectionChanged
        ' ItemSelectionChanged also fires for the item that loses the selection. Only the newly
        ' selected item changes the size, so a switch between items applies it once.
        If e.IsSelected Then
            ChangePhotoSize(SizeSelector1.SelectedSizeSet)
        End If
    End Sub

    Private Sub ChangePhotoSize(sizeSet As SizeSet)
        ' PhotoSizeChange takes no argument, so the new set is stored in Settings before it is
        ' called. Both the size list and the size search come through here.
        MainCanvas1.Settings.PhotoSizeSet = sizeSet
        MainCanvas1.PhotoSizeChange()
    End Sub
#End Region

#Region "ファイル"
    Private Sub 開くOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 開くOToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The shown image is released before the new one is loaded, so a file that fails to
            ' load leaves no image rather than the old one. The status bar shows the file name
            ' only on success.
            MainCanvas1.ImageRelease()
            Try
                MainCanvas1.SetImage(OpenFileDialog1.FileName)
                ToolStripStatusLabel1.Text = OpenFileDialog1.FileName
            Catch ex As Exception
                MessageBox.Show(ex.Message, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The image items are set again here from ImageFlg, which is false after a failed
                ' load.
                SetImageMenus()
            End Try
        End If
    End Sub

    Private Sub 名前を付けて保存AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 名前を付けて保存AToolStripMenuItem.Click
        ' TrimmedImage has already shown its message when it returns Nothing, so the save just
        ' stops.
        Dim image As Bitmap = TrimmedImage()
        If IsNothing(image) Then Exit Sub
        ' The format is chosen from the input file before the dialog opens, so a name typed with
        ' another extension is still written in this format.
        Dim format As Imaging.ImageFormat = OutputFormat(MainCanvas1.InputFileName)
        ' With 前回出力した場所 the dialog opens in the folder of the last save, or in the image's
        ' folder before any save.
        If My.Settings.OutputSetting OrElse My.Settings.OutputFolder = "" Then
            SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(MainCanvas1.InputFileName)
        Else
            SaveFileDialog1.InitialDirectory = My.Settings.OutputFolder
        End If
        SaveFileDialog1.FileName = OutputFileName(MainCanvas1.InputFileName)
        Dim extension As String = IO.Path.GetExtension(SaveFileDialog1.FileName)
        ' The filter offers only the proposed extension. For photo.png with OutputJpegOnly off, it
        ' is "PNG (*.png)|*.png".
        SaveFileDialog1.Filter = format.ToString().ToUpper() & " (*" & extension & ")|*" & extension
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            SaveImage(image, SaveFileDialog1.FileName, format)
            ' The folder is remembered only after a save, and is used next time while
            ' OutputSetting is off.
            My.Settings.OutputFolder = IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
            ' Marks the image saved, so FormClosing no longer asks.
            MainCanvas1.SavedFlg = True
            ToolStripStatusLabel1.Text = SaveFileDialog1.FileName & " に保存しました。"
        End If
    End Sub

    Private Sub 終了XToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了XToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The trimmed image, or Nothing after its message when no frame is set.
    ''' </summary>
    Private Function TrimmedImage() As Bitmap
        ' The canvas throws when no frame is set. The message becomes an exclamation box, and
        ' Nothing tells callers it was already reported.
        Try
            Return MainCanvas1.CreateImage
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' JPEG when OutputJpegOnly is on or the image was a JPEG, else the image's own type.
    ''' </summary>
    Public Shared Function OutputFormat(inputFile As String) As Imaging.ImageFormat
        If Not My.Settings.OutputJpegOnly Then
            ' The extension is lower-cased, so photo.PNG gives Png. Any other extension, .jpg and
            ' .tif included, falls through to JPEG.
            Select Case IO.Path.GetExtension(inputFile).ToLower()
                Case ".png"
                    Return Imaging.ImageFormat.Png
                Case ".bmp"
                    Return Imaging.ImageFormat.Bmp
                Case ".gif"
                    Return Imaging.ImageFormat.Gif
            End Select
        End If
        Return Imaging.ImageFormat.Jpeg
    End Function

    ''' <summary>
    ''' The image's file name with FnameText before it (前に) or after it (後に), and the extension
    ''' of the output type.
    ''' </summary>
    Public Shared Function OutputFileName(inputFile As String) As String
        Dim name As String = IO.Path.GetFileNameWithoutExtension(inputFile)
        ' Only the exact text 前に puts FnameText first; any other value, empty included, appends
        ' it. With FnameText "_w" and photo.png this gives _wphoto.png or photo_w.png.
        If My.Settings.FnameIchi = "前に" Then
            name = My.Settings.FnameText & name
        Else
            name = name & My.Settings.FnameText
        End If
        ' JPEG output always gets .jpg, so photo.jpeg becomes photo.jpg; other types keep the
        ' input's extension as written, case included. Only a file name is returned; the dialog's
        ' InitialDirectory supplies the folder.
        If OutputFormat(inputFile).Equals(Imaging.ImageFormat.Jpeg) Then
            Return name & ".jpg"
        End If
        Return name & IO.Path.GetExtension(inputFile)
    End Function

    ''' <summary>
    ''' A JPEG is written at OutputQuality, or else at the highest quality whose file is at most
    ''' OutputFileSize KB (the lowest when none is).
    ''' </summary>
    Public Shared Sub SaveImage(image As Bitmap, fileName As String, format As Imaging.ImageFormat)
        If Not format.Equals(Imaging.ImageFormat.Jpeg) Then
            image.Save(fileName, format)
        ElseIf My.Settings.OutputByQuality Then
            IO.File.WriteAllBytes(fileName, JpegBytes(image, My.Settings.OutputQuality))
        Else
            Dim bytes As Byte()
            ' Qualities are tried from 100 downward and the first that fits is kept; with
            ' OutputFileSize 40 the limit is 40960 bytes. If even quality 1 is too large, the loop
            ' ends holding the quality 1 bytes, and those are written. At most 100 encodings are
            ' made.
            For quality As Integer = 100 To 1 Step -1
                bytes = JpegBytes(image, quality)
                If bytes.Length <= My.Settings.OutputFileSize * 1024 Then Exit For
            Next
            IO.File.WriteAllBytes(fileName, bytes)
        End If
    End Sub

    Private Shared Function JpegBytes(image As Bitmap, quality As Integer) As Byte()
        ' The GDI+ JPEG encoder is found by its format GUID, because the quality parameter needs a
        ' codec rather than an ImageFormat.
        Dim codec As Imaging.ImageCodecInfo = Array.Find(Imaging.ImageCodecInfo.GetImageEncoders(), Function(c) c.FormatID.Equals(Imaging.ImageFormat.Jpeg.Guid))
        Dim params As New Imaging.EncoderParameters(1)
        ' The Quality parameter is given as a Long, the type the JPEG encoder expects for it.
        params.Param(0) = New Imaging.EncoderParameter(Imaging.Encoder.Quality, CLng(quality))
        ' Encoding into memory lets SaveImage measure each attempt before anything touches the
        ' file.
        Using stream As New IO.MemoryStream()
            image.Save(stream, codec, params)
            Return stream.ToArray()
        End Using
    End Function
#End Region

#Region "編集"
    Private Sub 元に戻すUToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 元に戻すUToolStripMenuItem.Click
        MainCanvas1.Undo()
    End Sub

    Private Sub やり直しRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles やり直しRToolStripMenuItem.Click
        MainCanvas1.Redo()
    End Sub

    Private Sub イメージとしてコピーCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles イメージとしてコピーCToolStripMenuItem.Click
        Dim image As Bitmap = TrimmedImage()
        If Not IsNothing(image) Then
            ' Nothing reaches the clipboard when no frame is set; TrimmedImage has already shown
            ' why.
            Clipboard.SetImage(image)
        End If
    End Sub
#End Region

#Region "画像"
    Private Sub 右回転ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 右回転ToolStripMenuItem.Click
        MainCanvas1.RotateRight()
    End Sub

    Private Sub 左回転ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 左回転ToolStripMenuItem.Click
        MainCanvas1.RotateLeft()
    End Sub

    Private Sub 傾き補正水平ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 傾き補正水平ToolStripMenuItem.Click
        ' TiltModify and TiltModifyV only arm the canvas. The turn is made after two clicks on the
        ' image, as the canvas tests drive it.
        MainCanvas1.TiltModify()
    End Sub

    Private Sub 傾き補正垂直ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 傾き補正垂直ToolStripMenuItem.Click
        MainCanvas1.TiltModifyV()
    End Sub

    Private Sub 明るさコントラストToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 明るさコントラストToolStripMenuItem.Click
        ' The dialog works on the canvas image, and only OK hands its result back through SetImage
        ' with the name of the change. The form is disposed either way.
        Dim f As New cmnlib.BrightenForm(MainCanvas1.Image)
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            MainCanvas1.SetImage(f.GetImage, "明るさ・コントラスト")
        End If
        f.Dispose()
    End Sub

    Private Sub 色あいToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 色あいToolStripMenuItem.Click
        Dim f As New cmnlib.ColorForm(MainCanvas1.Image)
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            MainCanvas1.SetImage(f.GetImage, "色あい")
        End If
        f.Dispose()
    End Sub
#End Region

#Region "範囲"
    Private Sub オートトリミングToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles オートトリミングToolStripMenuItem.Click
        ' Both auto trimmings place the frame after three clicks on the image rather than at once.
        MainCanvas1.AutoOriginal()
    End Sub

    Private Sub パスポートトリミングToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles パスポートトリミングToolStripMenuItem.Click
        MainCanvas1.AutoPassport()
    End Sub

    Private Sub 中心線ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 中心線縦ToolStripMenuItem.Click, 中心線横ToolStripMenuItem.Click
        ' Both items share this handler and both states are sent on every click, so the canvas
        ' always gets the full pair.
        MainCanvas1.SwitchCenterLines(中心線縦ToolStripMenuItem.Checked, 中心線横ToolStripMenuItem.Checked)
    End Sub

    Private Sub 楕円ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 楕円ToolStripMenuItem.Click, ぼかしToolStripMenuItem.Click
        MainCanvas1.ellipseClip = 楕円ToolStripMenuItem.Checked
        MainCanvas1.smoothingClip = ぼかしToolStripMenuItem.Checked
        ' The preview is rebuilt at once, so the new clip shape shows without touching the frame.
        pbxPreview.Image = MainCanvas1.PreviewImage()
    End Sub
#End Region

#Region "ツール"
    ''' <summary>
    ''' The chosen phone's size is applied as choosing it in the size list would.
    ''' </summary>
    Private Sub サイズ検索ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles サイズ検索ToolStripMenuItem.Click
        Dim f As New SizeFindForm()
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' OK is only returned with a row selected, so row 0 exists. The order name, height,
            ' width matches SizeAddForm's SizeSet; the size is applied but not added to the size
            ' list.
            Dim row As DataGridViewRow = f.DataGridView1.SelectedRows(0)
            ChangePhotoSize(New SizeSet(row.Cells("name").Value, row.Cells("height").Value, row.Cells("width").Value))
        End If
        f.Dispose()
    End Sub

    Private Sub オプションToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles オプションToolStripMenuItem.Click
        Dim f As New OptionSettingForm()
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' OptionSettingForm stores its values in My.Settings. The canvas keeps its own
            ' MovingLimit, so it is copied again here, while the save options are read from
            ' My.Settings at each save.
            MainCanvas1.MovingLimit = My.Settings.MovingLimit
        End If
        f.Dispose()
    End Sub
#End Region

End Class
