Imports draritro.ktsuku

Public Class SizeFindFormTests

    <Test>
    Public Sub CarrierAndMakerNarrowTheRowsAndOkNeedsARow()
        Using f As New SizeFindForm()
            f.Show()
            Dim grid As DataGridView = Find(Of DataGridView)(f, "DataGridView1")
            Dim all As Integer = grid.Rows.Count
            ' Picking a carrier and a maker narrows the grid to rows with both, and the count
            ' label follows the remaining rows.
            Find(Of ListBox)(f, "lsbCareer").SelectedItem = "さくらモバイル"
            Find(Of ListBox)(f, "lsbMaker").SelectedItem = "東西電機"
            Assert.That(grid.Rows.Count, [Is].LessThan(all))
            For Each row As DataGridViewRow In grid.Rows
                Assert.AreEqual({"さくらモバイル", "東西電機"}, New Object() {row.Cells("career").Value, row.Cells("maker").Value})
            Next
            Assert.AreEqual(grid.Rows.Count & " 件ヒット", Find(Of Label)(f, "lblNameCount").Text)

            ' With no row selected, OK shows a message box, which is closed here. The form stays
            ' open without DialogResult OK; MainForm reads SelectedRows(0) on that rule.
            grid.ClearSelection()
            Dim ok As Button = Find(Of Button)(f, "btnOK")
            AnswerDialog(AddressOf ok.PerformClick, Sub(box) box.Close())
            Assert.AreNotEqual(DialogResult.OK, f.DialogResult)
            Assert.IsTrue(f.Visible)
        End Using
        ' A list made without a table gets the columns that the search sorts by.
        Assert.AreEqual("career, maker, name", New MobileNameList()._table.DefaultView.Sort)
    End Sub

End Class

Public Class OptionSettingFormTests

    <Test>
    Public Sub OkStoresTheChangedValuesAndCancelStoresNothing()
        Dim settings As Configuration.ApplicationSettingsBase = ProgramSettings()
        settings("FnameText") = "_"
        settings("MovingLimit") = True
        settings("OutputQuality") = 95
        ' Cancel runs first, then OK, each on a new form with the same edits to the text, the
        ' moving limit and the quality. The check inside the loop confirms that Cancel left the
        ' starting values.
        For Each button As String In {"btnCancel", "btnOK"}
            Using f As New OptionSettingForm()
                f.Show()
                Find(Of TextBox)(f, "tbxFnameText").Text = "-trim"
                Find(Of RadioButton)(f, "rdbNoMovingLimit").Checked = True
                Find(Of NumericUpDown)(f, "nudQuality").Value = 80
                Find(Of Button)(f, button).PerformClick()
            End Using
            If button = "btnCancel" Then
                Assert.AreEqual({"_", True, 95}, New Object() {settings("FnameText"), settings("MovingLimit"), settings("OutputQuality")})
            End If
        Next
        ' Only OK writes, so the edited values are what remain.
        Assert.AreEqual({"-trim", False, 80}, New Object() {settings("FnameText"), settings("MovingLimit"), settings("OutputQuality")})
    End Sub

    <Test>
    Public Sub ASaveKeepsTheDefaultsForTheNextStart()
        Dim type As Type = ProgramSettings().GetType()
        ' Each instance made through Activator, with its non-public constructor, stands for one
        ' start of the program.
        Dim thisStart = CType(Activator.CreateInstance(type, True), Configuration.ApplicationSettingsBase)
        Assert.AreEqual("後に", thisStart("FnameIchi"))
        ' Save runs the SettingsSaving handler in MySettings, which sets every value before
        ' writing. So FnameIchi, still at its default, comes back as 後に rather than empty.
        thisStart.Save()
        Dim nextStart = CType(Activator.CreateInstance(type, True), Configuration.ApplicationSettingsBase)
        Assert.AreEqual({"後に", "_"}, New Object() {nextStart("FnameIchi"), nextStart("FnameText")})
    End Sub

End Class

Public Class SaveTests

    ''' <summary>
    ''' All SaveTests change the program's own settings object, which MainForm reads in
    ''' OutputFileName, OutputFormat and SaveImage.
    ''' </summary>
    Private settings As Configuration.ApplicationSettingsBase = ProgramSettings()

    <Test>
    Public Sub TheProposedNameAndTypeFollowTheOptions()
        ' photo.png keeps .png while OutputJpegOnly is off and turns into .jpg once it is on. The
        ' _w moves from after the name to before it as FnameIchi changes.
        settings("FnameText") = "_w"
        settings("OutputJpegOnly") = False
        settings("FnameIchi") = "後に"
        Assert.AreEqual("photo_w.png", MainForm.OutputFileName("/pics/photo.png"))
        Assert.AreEqual(Imaging.ImageFormat.Png, MainForm.OutputFormat("/pics/photo.png"))
        settings("FnameIchi") = "前に"
        Assert.AreEqual("_wphoto.png", MainForm.OutputFileName("/pics/photo.png"))
        settings("OutputJpegOnly") = True
        Assert.AreEqual("_wphoto.jpg", MainForm.OutputFileName("/pics/photo.png"))
        Assert.AreEqual(Imaging.ImageFormat.Jpeg, MainForm.OutputFormat("/pics/photo.png"))
    End Sub

    Private Function NoisyBitmap() As Bitmap
        Dim bmp As New Bitmap(320, 240)
        ' A fixed seed gives the same noise on each run, and random colours compress poorly, so
        ' the JPEG size falls clearly as the quality drops.
        Dim random As New Random(7)
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                bmp.SetPixel(x, y, Color.FromArgb(random.Next(256), random.Next(256), random.Next(256)))
            Next
        Next
        Return bmp
    End Function

    <Test>
    Public Sub AJpegBySizeStaysWithinItAndByQualityUsesThatQuality()
        Dim path As String = IO.Path.Combine(WorkFolder, "out.jpg")
        Dim image As Bitmap = NoisyBitmap()
        settings("OutputByQuality") = False
        settings("OutputFileSize") = 40
        MainForm.SaveImage(image, path, Imaging.ImageFormat.Jpeg)
        ' At most 40960 bytes and more than 30720 shows the search stopped at a quality near the
        ' limit, not far below it.
        Assert.That(New IO.FileInfo(path).Length, [Is].LessThanOrEqualTo(40 * 1024).And.GreaterThan(30 * 1024))

        settings("OutputByQuality") = True
        settings("OutputQuality") = 30
        MainForm.SaveImage(image, path, Imaging.ImageFormat.Jpeg)
        Dim params As New Imaging.EncoderParameters(1)
        params.Param(0) = New Imaging.EncoderParameter(Imaging.Encoder.Quality, 30L)
        Using expected As New IO.MemoryStream()
            ' Encoding directly at quality 30 must give the very same bytes as the saved file.
            ' Here the encoder is found by MIME type instead of GUID.
            image.Save(expected, Array.Find(Imaging.ImageCodecInfo.GetImageEncoders(), Function(c) c.MimeType = "image/jpeg"), params)
            Assert.AreEqual(expected.ToArray(), IO.File.ReadAllBytes(path))
        End Using
    End Sub

    <Test>
    Public Sub SavingWithNoFrameWritesNothing()
        Dim folder As String = IO.Path.Combine(WorkFolder, "noframe")
        IO.Directory.CreateDirectory(folder)
        Dim source As String = ImageFile(300, 200, IO.Path.Combine("noframe", "photo.png"))
        Using f As New MainForm()
            f.Show()
            Dim canvas As MainCanvas = Find(Of MainCanvas)(f, "MainCanvas1")
            canvas.SetImage(source)
            Dim save As ToolStripMenuItem = CType(CType(f.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems("名前を付けて保存AToolStripMenuItem"), ToolStripMenuItem)
            ' Setting an image enables the save item, yet with no frame the click ends at
            ' TrimmedImage's message box, and the folder holds only the source.
            Assert.IsTrue(save.Enabled)
            Dim dialog As String = AnswerDialog(AddressOf save.PerformClick, Sub(box) box.Close())
            StringAssert.Contains("MessageBox", dialog)
            Assert.AreEqual({source}, IO.Directory.GetFiles(folder))
            ' SavedFlg is set so the unsaved-image question in FormClosing does not come up when
            ' the form goes away.
            canvas.SavedFlg = True
        End Using
    End Sub

End Class

Public Class PreviewTests

    ''' <summary>
    ''' PNG bytes of an image are used to compare its pixels.
    ''' </summary>
    Private Function Pixels(image As Image) As Byte()
        Using stream As New IO.MemoryStream()
            image.Save(stream, Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    <Test>
    Public Sub UndoingAMoveShowsTheRestoredFrameInThePreview()
        Dim path As String = IO.Path.Combine(WorkFolder, "halves.png")
        ' The left half is red and the right half blue, so a frame moved across shows other
        ' colours in the preview.
        Using bmp As Bitmap = SolidBitmap(300, 200, Color.Red), g As Graphics = Graphics.FromImage(bmp)
            g.FillRectangle(Brushes.Blue, 150, 0, 150, 200)
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Using f As New MainForm()
            f.Show()
            Dim canvas As MainCanvas = Find(Of MainCanvas)(f, "MainCanvas1")
            Dim preview As PictureBox = Find(Of PictureBox)(f, "pbxPreview")
            canvas.SetImage(path)
            Drag(canvas, New Point(10, 10), New Point(70, 200))
            Dim before As Byte() = Pixels(canvas.PreviewImage())
            Drag(canvas, New Point(40, 50), New Point(200, 50))
            Assert.AreNotEqual(before, Pixels(preview.Image))
            ' Items(1) is the edit menu. Undo through the menu must rebuild the preview for the
            ' frame before the move, not only restore the frame.
            CType(CType(f.MainMenuStrip.Items(1), ToolStripMenuItem).DropDownItems("元に戻すUToolStripMenuItem"), ToolStripMenuItem).PerformClick()
            Assert.AreEqual(before, Pixels(preview.Image))
            canvas.SavedFlg = True
        End Using
    End Sub

End Class
