''' <summary>
''' Drive cmnlib's canvas, its image dialogs and its key decoder directly, without the program's
''' main form. CanvasTests builds a fresh canvas for each test at ImageScale 1 with a 30 by 40 size
''' set, so every frame keeps the ratio 0.75, and reads the frame through FrameCanvas, which exposes
''' sPoint and ePoint as a rectangle. The canvas tests press, move and click on the canvas and then
''' check the image size, the frame, the drag state and the enable events. The dialog tests set one
''' control and read the result without ShowDialog, and the key tests check only refusals.
''' </summary>
Public Class CanvasTests

    ''' <summary>
    ''' The library's canvas, with its frame readable by the tests.
    ''' </summary>
    Private Class FrameCanvas
        Inherits cmnlib.MainCanvasBase
        Public ReadOnly Property Frame As Rectangle
            Get
                ' sPoint is read as the left-top corner and ePoint as the right-bottom one.
                Return Rectangle.FromLTRB(sPoint.X, sPoint.Y, ePoint.X, ePoint.Y)
            End Get
        End Property
    End Class

    Private canvas As FrameCanvas

    <SetUp>
    Public Sub SetUp()
        canvas = New FrameCanvas()
        canvas.ImageScale = 1D
        ' 30 wide by 40 high: a ratio of 0.75.
        canvas.Settings = New cmnlib.SettingsBase(New cmnlib.SizeSetBase("test", New Size(30, 40)))
        canvas.PreviewPictureBox = New PictureBox()
    End Sub

    <TearDown>
    Public Sub TearDown()
        canvas.PreviewPictureBox.Dispose()
    End Sub

    <Test>
    Public Sub RotateUndoRedoTurnTheImageAndRaiseTheEnableEvents()
        ' A JPEG loads as a 24-bit image, which libgdiplus cannot turn once it has been drawn.
        canvas.SetImage(ImageFile(200, 100, "rotate.jpg"))
        ' The canvas takes the image's size, and after a turn it takes the new size.
        Assert.AreEqual(New Size(200, 100), canvas.Size)
        Dim events As New List(Of String)
        AddHandler canvas.UndoEnableChanged, Sub() events.Add("undo " & canvas.UndoEnabled)
        AddHandler canvas.RedoEnableChanged, Sub() events.Add("redo " & canvas.RedoEnabled)

        canvas.RotateRight()
        Assert.AreEqual(New Size(100, 200), canvas.Image.Size)
        Assert.AreEqual(New Size(100, 200), canvas.Size)
        canvas.Undo()
        Assert.AreEqual(New Size(200, 100), canvas.Image.Size)
        canvas.Redo()
        Assert.AreEqual(New Size(100, 200), canvas.Image.Size)
        ' RotateRight gives undo True and redo False. Undo gives redo True and undo False, since
        ' the turn was the only step. Redo gives undo True and redo False again.
        Assert.AreEqual({"undo True", "redo False", "redo True", "undo False", "undo True", "redo False"}, events.ToArray())
    End Sub

    <Test>
    Public Sub AFileThatIsNoImageThrowsAndLeavesNoImageOrFrame()
        ' The program releases the image it shows before it opens the next one.
        canvas.SetImage(ImageFile(200, 100, "before.png"))
        Mouse(canvas, "Down", 20, 20)
        Mouse(canvas, "Move", 60, 80)
        ' After the release and the failed load, a mouse move starts no drag: the earlier frame is
        ' gone along with the image.
        canvas.ImageRelease()
        Assert.IsFalse(canvas.ImageFlg)
        Dim path As String = IO.Path.Combine(WorkFolder, "broken.png")
        IO.File.WriteAllText(path, "not an image")
        Assert.Catch(Of Exception)(Sub() canvas.SetImage(path))
        Assert.IsFalse(canvas.ImageFlg)
        Mouse(canvas, "Move", 70, 90)
        Assert.AreEqual(cmnlib.DragCondition.None, canvas.DragCondition)
    End Sub

    <TestCase(False, 110, 20)>
    <TestCase(True, 20, 110)>
    Public Sub TwoClicksTiltTheImageAndUndoRestoresIt(vertical As Boolean, x As Integer, y As Integer)
        canvas.SetImage(ImageFile(200, 100, "tilt.png"))
        If vertical Then canvas.TiltModifyV() Else canvas.TiltModify()
        ' With clicks (10,10) and (110,20), or (10,10) and (20,110) for the vertical case, the run
        ' is 100 and the rise 10. So cos is 0.995 and sin 0.0995: 199.0 + 9.95 = 208.96, and 19.90
        ' + 99.50 = 119.40.
        Click(canvas, 10, 10)
        Click(canvas, x, y)
        ' A turn of atan(10 / 100) needs a canvas of 200 cos + 100 sin by 200 sin + 100 cos.
        Assert.AreEqual(New Size(209, 119), canvas.Image.Size)
        Assert.AreEqual(cmnlib.DragCondition.None, canvas.DragCondition)
        canvas.Undo()
        Assert.AreEqual(New Size(200, 100), canvas.Image.Size)
        Assert.AreEqual(cmnlib.DragCondition.None, canvas.DragCondition)
    End Sub

    <TestCase(True, 166, 92, 234, 182)>
    <TestCase(False, 149, 66, 251, 202)>
    Public Sub ThreeClicksPlaceTheFaceFrame(passport As Boolean, left As Integer, top As Integer, right As Integer, bottom As Integer)
        canvas.SetImage(ImageFile(400, 400, "face.png"))
        Dim created As Boolean
        AddHandler canvas.RegionCreated, Sub() created = True
        If passport Then canvas.AutoPassport() Else canvas.AutoOriginal()
        Click(canvas, 200, 5)
        Click(canvas, 5, 100)
        Click(canvas, 5, 168)
        ' The face is 68 high: a passport frame is 90 high from 92, the original one 136 from 66.
        Assert.AreEqual(Rectangle.FromLTRB(left, top, right, bottom), canvas.Frame)
        Assert.AreEqual(cmnlib.DragCondition.Created, canvas.DragCondition)
        Assert.IsTrue(created)
    End Sub

    <Test>
    Public Sub ACreatingDragKeepsTheRatioAndMovingLimitCutsItBack()
        canvas.SetImage(ImageFile(300, 200, "limit.png"))
        Dim s, e As Point
        Mouse(canvas, "Down", 100, 20)
        Mouse(canvas, "Move", 40, 100)
        canvas.GetNewPoints(s, e)
        ' Pressing at (100,20) and moving to (40,100) gives 60 by 80, already 0.75, with left and
        ' right put in order.
        Assert.AreEqual(Rectangle.FromLTRB(40, 20, 100, 100), Rectangle.FromLTRB(s.X, s.Y, e.X, e.Y))

        ' 290 wide would need 387 high; the image leaves 180 below the press, so 135 by 180.
        Mouse(canvas, "Move", 390, 150)
        canvas.GetNewPoints(s, e)
        Assert.AreEqual(Rectangle.FromLTRB(100, 20, 235, 200), Rectangle.FromLTRB(s.X, s.Y, e.X, e.Y))

        canvas.MovingLimit = False
        ' GetNewPoints is called again without a new move, so the limit is applied when the points
        ' are read. Unlimited, 290 wide gives 387 high and reaches 407, past the image's 200.
        canvas.GetNewPoints(s, e)
        Assert.AreEqual(Rectangle.FromLTRB(100, 20, 390, 407), Rectangle.FromLTRB(s.X, s.Y, e.X, e.Y))
    End Sub

End Class

Public Class LibraryDialogTests

    <Test>
    Public Sub BrightenFormAddsTheBrightnessToEachChannel()
        Using f As New cmnlib.BrightenForm(SolidBitmap(8, 8, Color.FromArgb(100, 100, 100)))
            Find(Of NumericUpDown)(f, "nudBright").Value = 51
            ' 100 plus 51 is 151 in each channel. GetImage follows the control without the form
            ' being shown.
            Dim c As Color = f.GetImage.GetPixel(4, 4)
            Assert.AreEqual({151, 151, 151}, New Integer() {c.R, c.G, c.B})
        End Using
    End Sub

    <Test>
    Public Sub ColorFormAddsTheChosenColour()
        Using f As New cmnlib.ColorForm(SolidBitmap(8, 8, Color.FromArgb(100, 100, 100)))
            Find(Of NumericUpDown)(f, "nudRed").Value = 51
            ' Only red changes: 100 + 51 = 151, while green and blue stay at 100.
            Dim c As Color = f.GetImage.GetPixel(4, 4)
            Assert.AreEqual({151, 100, 100}, New Integer() {c.R, c.G, c.B})
        End Using
    End Sub

    <Test>
    Public Sub ExceptionFormShowsMessageInnerMessageAndTrace()
        Using f As New cmnlib.ExceptionForm()
            f.Msg = "outer failure"
            f.InnerException = New InvalidOperationException("inner failure")
            f.Trace = "at Somewhere.Method()"
            f.Show()
            ' The text box is read after Show, once the form has loaded.
            Dim details As String = Find(Of TextBox)(f, "tbxTrace").Text
            StringAssert.Contains("Message: outer failure", details)
            StringAssert.Contains("InnerException: inner failure", details)
            StringAssert.Contains("StackTrace: at Somewhere.Method()", details)
        End Using
    End Sub

End Class

Public Class KeyDecoderTests

    ''' <summary>
    ''' Only keys that the decoder refuses: none of these is a licence key.
    ''' </summary>
    <TestCase(Nothing)>
    <TestCase("ABCDE")>
    <TestCase("AAAAAAAAOA")>
    <TestCase("AAAAAAAAAB")>
    Public Sub RefusesKeysThatFailItsChecks(key As String)
        ' Nothing is refused like the other keys rather than raising an exception.
        Assert.IsFalse(New cmnlib.KeyDecoder().DecordKey(key))
    End Sub

End Class
