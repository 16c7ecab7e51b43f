Imports draritro.ktsuku

Public Class SizePresetTests

    Private host As Form
    Private selector As SizeSelector

    <SetUp>
    Public Sub SetUp()
        ' Deleting PhotoSize.xml gives every test the built-in presets, and lets the add test
        ' check that a cancelled dialog writes no file.
        IO.File.Delete(IO.Path.Combine(SettingsFolder, "PhotoSize.xml"))
        selector = New SizeSelector()
        host = New Form()
        host.Controls.Add(selector)
        ' Button.PerformClick only acts when the button can be selected, which needs its form
        ' shown.
        host.Show()
    End Sub

    <TearDown>
    Public Sub TearDown()
        host.Dispose()
    End Sub

    ''' <summary>
    ''' Formats each list row from sub-items 0, 1 and 2 as name, height and width, e.g. "QVGA
    ''' 320x240", the same shape Saved uses, so screen and file can be compared.
    ''' </summary>
    Private Function Rows() As String()
        Dim list As New List(Of String)
        For Each item As ListViewItem In Find(Of ListView)(selector, "ListView1").Items
            list.Add(item.SubItems(0).Text & " " & item.SubItems(1).Text & "x" & item.SubItems(2).Text)
        Next
        Return list.ToArray()
    End Function

    ''' <summary>
    ''' Reads the presets back from PhotoSize.xml through the program's loader rather than from the
    ''' list.
    ''' </summary>
    Private Function Saved() As String()
        Dim list As New List(Of String)
        For Each sz As SizeSet In CommonMethods.LoadPhotoSize().Items
            list.Add(sz.Name & " " & sz.Height & "x" & sz.Width)
        Next
        Return list.ToArray()
    End Function

    ''' <summary>
    ''' Passed as the answer to AnswerDialog: it fills the open size dialog and closes it with the
    ''' named button.
    ''' </summary>
    Private Sub FillSize(f As Form, name As String, height As Integer, width As Integer, button As String)
        Find(Of TextBox)(f, "txtName").Text = name
        Find(Of NumericUpDown)(f, "nudHeight").Value = height
        Find(Of NumericUpDown)(f, "nudWidth").Value = width
        Find(Of Button)(f, button).PerformClick()
    End Sub

    <Test>
    Public Sub WithoutPhotoSizeXmlTheFiveBuiltInPresetsAreListed()
        selector.LoadSizeSet()
        Assert.AreEqual({"QVGA 320x240", "WQVGA (1) 400x240", "WQVGA (2) 432x240", "WVGA (1) 800x480", "WVGA (2) 864x480"}, Rows())
    End Sub

    <Test>
    Public Sub AddEditAndDeleteChangePhotoSizeXmlAndTheList()
        selector.LoadSizeSet()
        Dim addButton As Button = Find(Of Button)(selector, "btnAdd")

        ' Cancel must leave PhotoSize.xml unwritten, so the file is still absent afterwards.
        AnswerDialog(AddressOf addButton.PerformClick, Sub(f) FillSize(f, "Cancelled", 100, 100, "btnCancel"))
        Assert.IsFalse(IO.File.Exists(IO.Path.Combine(SettingsFolder, "PhotoSize.xml")))

        ' AnswerDialog returns the dialog's type name, which proves the add button opened the add
        ' form; after OK the new entry is written, listed and selected.
        Assert.AreEqual("SizeAddForm", AnswerDialog(AddressOf addButton.PerformClick, Sub(f) FillSize(f, "Tall", 1000, 500, "btnOK")))
        CollectionAssert.Contains(Saved(), "Tall 1000x500")
        CollectionAssert.Contains(Rows(), "Tall 1000x500")
        Assert.AreEqual("Tall", selector.SelectedSizeSet.Name)

        ' Edit works on the selected entry, "Tall", so it is replaced rather than added: 5 presets
        ' plus 1 gives 6 rows.
        Assert.AreEqual("SizeEditForm", AnswerDialog(AddressOf Find(Of Button)(selector, "btnEdit").PerformClick, Sub(f) FillSize(f, "Taller", 1200, 600, "btnOK")))
        CollectionAssert.Contains(Saved(), "Taller 1200x600")
        CollectionAssert.DoesNotContain(Saved(), "Tall 1000x500")
        Assert.AreEqual(6, Rows().Length)

        ' The delete command sits only in the list's context menu and is found there by its item
        ' name.
        Dim delete As ToolStripItem = Find(Of ListView)(selector, "ListView1").ContextMenuStrip.Items("削除DToolStripMenuItem")
        ' The delete asks for confirmation first; answering OK removes the entry from the file and
        ' brings the list back to 5 rows.
        AnswerDialog(AddressOf delete.PerformClick, Sub(f) f.DialogResult = DialogResult.OK)
        CollectionAssert.DoesNotContain(Saved(), "Taller 1200x600")
        Assert.AreEqual(5, Rows().Length)
    End Sub

End Class

Public Class ListViewItemComparerTests

    ''' <summary>
    ''' Puts each value in sub-item 1, the column under test, then returns that column in sorted
    ''' order.
    ''' </summary>
    Private Function Sorted(comparer As ListViewItemComparer, ParamArray values As String()) As String()
        Dim items As New List(Of ListViewItem)
        For Each v As String In values
            items.Add(New ListViewItem(New String() {"name", v}))
        Next
        items.Sort(AddressOf comparer.Compare)
        Return items.ConvertAll(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    <Test>
    Public Sub AnIntegerColumnSortsByNumberAndASecondClickReverses()
        Dim comparer As New ListViewItemComparer()
        ' ColumnModes is indexed by column, so column 1 compares as numbers: 9 < 10 < 100, where
        ' string order would give "10", "100", "9".
        comparer.ColumnModes = New ListViewItemComparer.ComparerMode() {ListViewItemComparer.ComparerMode.String, ListViewItemComparer.ComparerMode.Integer}
        comparer.Column = 1
        Assert.AreEqual({"9", "10", "100"}, Sorted(comparer, "100", "9", "10"))
        ' Setting the same column again reverses the order, as a second header click does.
        comparer.Column = 1
        Assert.AreEqual({"100", "10", "9"}, Sorted(comparer, "100", "9", "10"))
    End Sub

End Class

Public Class CommonMethodsTests

    <SetUp>
    Public Sub SetUp()
        IO.File.Delete(IO.Path.Combine(SettingsFolder, "PhotoSize.xml"))
    End Sub

    <Test>
    Public Sub SaveDefaultThenLoadDefaultBringsTheSizeBack()
        Dim settings As New ktsuku.Settings()
        settings.PhotoSizeSet = New SizeSet("WVGA (1)", 800, 480)
        CommonMethods.SaveDefault(settings)
        Dim loaded As ktsuku.Settings = CommonMethods.LoadDefault()
        Assert.AreEqual("WVGA (1)", loaded.PhotoSizeSet.Name)
        ' SizeSet takes height then width, so 800 and 480 come back as Size(480, 800).
        Assert.AreEqual(New Size(480, 800), loaded.PhotoSize)
    End Sub

    <Test>
    Public Sub ABrokenDefaultSettingsXmlGivesAFreshSettings()
        IO.Directory.CreateDirectory(SettingsFolder)
        ' Truncated XML cannot be read, so LoadDefault falls back to new settings, whose preset is
        ' QVGA.
        IO.File.WriteAllText(IO.Path.Combine(SettingsFolder, "DefaultSettings.xml"), "<Settings><broken")
        Assert.AreEqual("QVGA", CommonMethods.LoadDefault().PhotoSizeSet.Name)
    End Sub

End Class

Public Class MainCanvasTests

    ''' <summary>
    ''' The program's canvas, with its frame readable by the tests.
    ''' </summary>
    Private Class FrameMainCanvas
        Inherits MainCanvas
        Public ReadOnly Property Frame As Rectangle
            Get
                ' sPoint and ePoint are the frame corners the canvas keeps while the user drags.
                Return Rectangle.FromLTRB(sPoint.X, sPoint.Y, ePoint.X, ePoint.Y)
            End Get
        End Property
    End Class

    Private host As Form
    Private canvas As FrameMainCanvas

    <SetUp>
    Public Sub SetUp()
        canvas = New FrameMainCanvas()
        host = New Form()
        host.Controls.Add(canvas)
        host.Show()
        canvas.PreviewPictureBox = New PictureBox()
        ' Height 40 and width 30 give frames a 3:4 width-to-height ratio.
        canvas.Settings.PhotoSizeSet = New SizeSet("test", 40, 30)
        ' A scale of 1 makes canvas points equal image pixels.
        canvas.ImageScale = 1D
        canvas.SetImage(ImageFile(300, 200, "canvas.png"))
    End Sub

    <TearDown>
    Public Sub TearDown()
        host.Dispose()
    End Sub

    <Test>
    Public Sub ADragCreatesAFrameOfTheRatioAndCreateImageHasThePhotoSize()
        Drag(canvas, New Point(10, 10), New Point(70, 200))
        Assert.AreEqual(cmnlib.DragCondition.Created, canvas.DragCondition)
        ' The 60-pixel drag width sets the frame, and its height follows the ratio: 60 × 4 / 3 =
        ' 80. The cut image is scaled to the photo size, 30 × 40.
        Assert.AreEqual(New Rectangle(10, 10, 60, 80), canvas.Frame)
        Assert.AreEqual(New Size(30, 40), canvas.CreateImage.Size)
    End Sub

    <Test>
    Public Sub AMoveWithMovingLimitStopsAtTheImageEdge()
        Drag(canvas, New Point(10, 10), New Point(70, 200))
        ' Grabbing inside the frame moves it; the 960-pixel move is stopped at x = 300 − 60 = 240,
        ' with y unchanged.
        Drag(canvas, New Point(40, 50), New Point(1000, 50))
        Assert.AreEqual(New Rectangle(240, 10, 60, 80), canvas.Frame)
        Assert.IsTrue(canvas.UndoEnabled)
    End Sub

End Class
