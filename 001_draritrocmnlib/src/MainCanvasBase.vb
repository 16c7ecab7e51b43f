' Lets the user pick a ratio-locked crop frame on a loaded photo, shown through a display copy
' scaled by _scale, and turns that frame into a full-resolution crop and a live preview. A file
' load or a host-supplied bitmap sets the working image. Mouse presses pick a mode in cond from
' where they land, moves redraw the dashed frame through GetNewPoints and FrameFrom and push a
' preview, and releases advance the click-driven auto-framing and tilt modes. sPoint and ePoint
' hold the frame in display coordinates, cond and clickCond hold the mode, and undoStack and
' redoStack hold earlier states of both together with the bitmap. Settings must be set before any
' frame is made or previewed, because the frame code and the preview both read its PhotoRatio.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Public Class MainCanvasBase

#Region "変数"
    'ドラッグ中の始点と終点
    Protected sPos As Point
    Protected ePos As Point
    ''' <summary>
    ''' Point of the latest press in an auto or tilt mode; MouseUp takes this as the step's click,
    ''' so the release position itself is never used.
    ''' </summary>
    Protected tmpPoint As Point
    'オートトリミング中の顔（頭とあご）の頂点
    Protected xCenter As Integer
    Protected yHead As Integer
    Protected yChin As Integer
    Protected pFirst As Point
    Protected pSecond As Point
    ''' <summary>
    ''' The frame's top-left and bottom-right in display coordinates; dividing by _scale gives image
    ''' pixels, e.g. at 0.33 the display point (33,66) is image pixel (100,200). SetRegion resets
    ''' both to Point.Empty.
    ''' </summary>
    Protected sPoint As Point
    Protected ePoint As Point
    ''' <summary>
    ''' Copies of the frame taken as an auto or tilt mode starts.
    ''' </summary>
    Protected _sPoint As Point
    Protected _ePoint As Point
    ''' <summary>
    ''' Set by SwitchCenterLines. While dragging, the H flag draws a vertical red line through the
    ''' frame's center and the V flag a horizontal one.
    ''' </summary>
    Protected _drawHCenter As Boolean
    Protected _drawVCenter As Boolean
    ''' <summary>
    ''' The canvas mode: None, Creating, a Sizing corner or edge, Moving, Created, or an auto or
    ''' tilt mode. MouseDown, MouseMove, GetNewPoints and MouseUp all branch on it.
    ''' </summary>
    Protected cond As DragCondition = DragCondition.None
    ''' <summary>
    ''' Which click an auto or tilt mode is waiting for: Center, Head, then Chin for the auto modes,
    ''' First then Second for tilt.
    ''' </summary>
    Protected clickCond As ClickCondition = ClickCondition.None
    Protected _settings As SettingsBase
#End Region

#Region "イベント宣言"

    ''' <summary>
    ''' Carries prompt and result texts for the host's status display.
    ''' </summary>
    Public Event StatusMessage(str As String)

#End Region

#Region "他の箇所でも使用する変数は先にpublic宣言"
    ''' <summary>
    ''' When set, the drag also draws an ellipse inside the frame, and CreatePreviewImage clips the
    ''' crop to that ellipse, leaving InitialColor outside it.
    ''' </summary>
    Public ellipseClip As Boolean
    ''' <summary>
    ''' When set, the crop gets a path-gradient fade from InitialColor at the clip edge to
    ''' transparent; smoothingFocusScale sets how much of the middle stays untouched.
    ''' </summary>
    Public smoothingClip As Boolean
    Public smoothingFocusScale As Single = 0.9F
    ''' <summary>
    ''' Background of every crop and the color the soft edge fades to.
    ''' </summary>
    Public InitialColor As Color = Color.White
    ''' <summary>
    ''' Display copy of _inputBitmap shrunk by _scale; SetImage and RefreshImage rebuild it,
    ''' disposing the old one first.
    ''' </summary>
    Protected _inputMiniBitmap As Bitmap
    ''' <summary>
    ''' Display pixels per image pixel: at 0.33 a 3000-pixel-wide image is shown 990 pixels wide.
    ''' </summary>
    Protected _scale As Decimal = 0.33D

#End Region

#Region "画像がロード完了しようとしている場合に通知"

    ''' <summary>
    ''' Raised by SetImage(Filename) once the bitmap, display copy and box size are in place and the
    ''' history is cleared.
    ''' </summary>
    Public Event ImageSetted()


#End Region

    ''' <summary>
    ''' When True, moves and resizes are held inside the displayed image by GetNewPoints and
    ''' FrameFrom.
    ''' </summary>
    Private IsMovingLimit As Boolean = True

    Public Property MovingLimit() As Boolean
        Get
            Return IsMovingLimit
        End Get
        Set(value As Boolean)
            IsMovingLimit = value
        End Set
    End Property

    ''' <summary>
    ''' When True, AdjustSize replaces _scale with the ratio that fits the whole image into the
    ''' control.
    ''' </summary>
    Private IsAutoSize As Boolean = False

    Public Property AutoSizing() As Boolean
        Get
            Return IsAutoSize
        End Get
        Set(value As Boolean)
            IsAutoSize = value
        End Set
    End Property

#Region "やり直し取り消し用クラスと変数"

    ''' <summary>
    ''' One history entry: the caption, the bitmap to restore (Nothing when the step kept the
    ''' bitmap), the frame, both modes, and the quarter turn the step applied. The bitmap is a
    ''' reference, so for an in-place rotation it is the rotated object itself, and Undo and Redo
    ''' turn it back with the inverse of rotate.
    ''' </summary>
    Protected Class UndoData
        Protected _str As String
        Protected _bmp As Bitmap
        Protected _sPoint As Point
        Protected _ePoint As Point
        Protected _cond As DragCondition
        Protected _clickCond As ClickCondition
        Protected _rotate As RotateFlipType
        Public Sub New(str As String, bmp As Bitmap, sPoint As Point, ePoint As Point, cond As DragCondition, clickCond As ClickCondition, Optional rotate As RotateFlipType = RotateFlipType.RotateNoneFlipNone)
            _str = str
            _bmp = bmp
            _sPoint = sPoint
            _ePoint = ePoint
            _cond = cond
            _clickCond = clickCond
            _rotate = rotate
        End Sub
        Public ReadOnly Property str As String
            Get
                Return _str
            End Get
        End Property
        Public ReadOnly Property bmp As Bitmap
            Get
                Return _bmp
            End Get
        End Property
        Public ReadOnly Property sPoint As Point
            Get
                Return _sPoint
            End Get
        End Property
        Public ReadOnly Property ePoint As Point
            Get
                Return _ePoint
            End Get
        End Property
        Public ReadOnly Property cond As DragCondition
            Get
                Return _cond
            End Get
        End Property
        Public ReadOnly Property clickCond As ClickCondition
            Get
                Return _clickCond
            End Get
        End Property
        Public ReadOnly Property rotate As RotateFlipType
            Get
                Return _rotate
            End Get
        End Property

    End Class
    'やり直し取り消し用スタック
    Protected undoStack As New ArrayList
    ''' <summary>
    ''' Both lists keep the newest entry at the end. InsertUndoStack holds undoStack to 10 entries,
    ''' and Redo only returns entries that Undo took, so it stays within 10.
    ''' </summary>
    Protected redoStack As New ArrayList

#End Region

#Region "やり直し取り消し用イベント"
    ''' <summary>
    ''' Hosts read UndoEnabled and RedoEnabled when these fire; they are raised mainly when a list
    ''' gets its first entry or becomes empty.
    ''' </summary>
    Public Event UndoEnableChanged()
    Public Event RedoEnableChanged()
#End Region

    Public ReadOnly Property UndoEnabled() As Boolean
        Get
            Return undoStack.Count > 0
        End Get
    End Property

    Public ReadOnly Property RedoEnabled() As Boolean
        Get
            Return redoStack.Count > 0
        End Get
    End Property

#Region "private変数の追加"

    ''' <summary>
    ''' Cleared by SetImage(Filename); the host sets it back through SavedFlg.
    ''' </summary>
    Private _saved As Boolean = True

#End Region

#Region "画像を設定するメソッド"

    ''' <summary>
    ''' Loads a file as the working image, fits the scale, builds the display copy and sizes
    ''' pbxMain, then drops the frame and history. On any failure _inputBitmap is set to Nothing and
    ''' the exception is rethrown, and the stream is closed in every case.
    ''' </summary>
    Public Overridable Sub SetImage(Filename As String)
        ' Stays Nothing if the FileStream constructor throws, which the Finally block checks
        ' before closing.
        Dim myStream As FileStream
        Try
            '＊Bitmapの元である画像ファイルを参照しているため、Bitmap解放されるまで解放できない。
            'http://www.atmarkit.co.jp/bbs/phpBB/viewtopic.php?topic=10959&forum=10
            myStream = New FileStream(Filename, FileMode.Open, FileAccess.Read)
            _inputFileName = Filename
            ' このBitmapはFilestreamを閉じると無効になるため、下で閉じる前にコピーする。
            _inputBitmap = New Bitmap(myStream)
            '===================================================================
            '画面サイズを可能な限り画像サイズに合わせる
            AdjustSize()
            '===================================================================
            If Not IsNothing(_inputBitmap.PropertyItems) Then
                ' Taken from the bitmap decoded from the file, before the copy below replaces it.
                PropertyItems = _inputBitmap.PropertyItems
            Else
                PropertyItems = Nothing
            End If
            ' The copy, made while the stream is open, stays valid once it is closed. It is also
            ' 32-bit: libgdiplus crashes turning a 24-bit image (a JPEG) once it has been drawn.
            Using loaded As Bitmap = _inputBitmap
                ' The Using block disposes the stream-bound original as soon as the copy exists.
                _inputBitmap = New Bitmap(loaded)
            End Using

            ''解像度の設定によって画像のサイズが変わってしまうのを防ぐ
            Using screen As Graphics = Graphics.FromHwnd(Handle)
                _inputBitmap.SetResolution(screen.DpiX, screen.DpiY)
            End Using

            If Not IsNothing(_inputMiniBitmap) Then _inputMiniBitmap.Dispose()
            ' With the default scale 0.33, a 3000×2000 image gives a 990×660 display copy.
            _inputMiniBitmap = New Bitmap(CInt(_inputBitmap.Width * _scale), CInt(_inputBitmap.Height * _scale))
            Dim g As Graphics = Graphics.FromImage(_inputMiniBitmap)
            g.InterpolationMode = Drawing2D.InterpolationMode.High

            g.DrawImage(_inputBitmap, 0, 0, _scale * _inputBitmap.Width, _scale * _inputBitmap.Height)

            g.Dispose()
            ' A changed box size raises pbxMain_SizeChanged, which resizes the control to match
            ' and rebuilds the display copy again through RefreshImage.
            pbxMain.Size = New Size(_inputBitmap.Width * _scale, _inputBitmap.Height * _scale)
            ' The frame, the modes and the history referred to the previous image, so all are
            ' dropped.
            PhotoSizeChange()

            RaiseEvent ImageSetted()
            _saved = False
        Catch except As Exception
            ' ImageFlg reads False after a failed load.
            _inputBitmap = Nothing
            Throw
        Finally
            'MEMO:元画像となっている
            'http://www.atmarkit.co.jp/bbs/phpBB/viewtopic.php?topic=10959&forum=10
            If Not IsNothing(myStream) Then
                myStream.Close()
                myStream.Dispose()
            End If
        End Try
    End Sub
#End Region

#Region "元に戻すなどの操作時用メソッド"

    ''' <summary>
    ''' Called when the whole image is replaced or released. It resets the frame through SetRegion,
    ''' which raises RegionDeleted, and empties both history lists without raising the
    ''' enable-changed events.
    ''' </summary>
    Public Sub PhotoSizeChange()
        'メニューの範囲指定は無効にする
        SetRegion()
        'やり直し・取り消しスタックをクリア
        undoStack.Clear()
        redoStack.Clear()
    End Sub

    ''' <summary>
    ''' Drops the frame and any click mode, and tells listeners that the region is gone.
    ''' </summary>
    Public Sub SetRegion()
        cond = DragCondition.None
        clickCond = ClickCondition.None
        sPoint = Point.Empty
        ePoint = Point.Empty
        ' Listeners hear RegionDeleted even when no frame existed.
        RaiseEvent RegionDeleted()
        pbxMain.Invalidate()
    End Sub

    '破壊されるやり直し用スタックに加えた後にやり直し用スタックをクリア
    Protected Sub InsertUndoStack(str As String, bmpbackup As Boolean, Optional rotate As RotateFlipType = RotateFlipType.RotateNoneFlipNone)
        ' With bmpbackup, the entry keeps a reference to the current bitmap, not a copy. Steps
        ' that then put a new bitmap into _inputBitmap (tilt, SetImage with a bitmap) leave the
        ' stored one as it was. RotateRight and RotateLeft turn that same object in place and rely
        ' on the stored rotate instead.
        Dim data As UndoData
        If bmpbackup = True Then
            data = New UndoData(str, _inputBitmap, sPoint, ePoint, cond, clickCond, rotate)
        Else
            data = New UndoData(str, Nothing, sPoint, ePoint, cond, clickCond, rotate)
        End If
        ' At 10 entries the oldest (index 0) is dropped before the add, so the eleventh edit loses
        ' the first.
        If undoStack.Count < 10 Then
            undoStack.Add(data)
        Else
            undoStack.RemoveAt(0)
            undoStack.Add(data)
        End If
        ' Only the step from empty to one entry changes UndoEnabled, so the event is raised only
        ' then.
        If undoStack.Count = 1 Then
            RaiseEvent UndoEnableChanged()
        End If
        ' A new edit makes the redo history unreachable, so it is dropped.
        RedoClear()
    End Sub

    ''' <summary>
    ''' Pops the newest undo entry and pushes the present bitmap, frame and modes to redoStack, with
    ''' the inverse of the entry's rotation. It then restores the entry's bitmap and frame. For a
    ''' rotation entry the restored reference is the rotated bitmap itself, so applying the inverse
    ''' turn is what undoes it: a right turn stored Rotate90, and Undo applies Rotate270. Afterwards
    ''' the frame is cleared or announced, depending on the restored cond.
    ''' </summary>
    Public Sub Undo()
        If undoStack.Count > 0 Then
            Dim lastElementData As UndoData = undoStack.Item(undoStack.Count - 1), data As UndoData, rotate As RotateFlipType
            ' Only the two quarter turns are inverted; any other stored value leaves rotate at its
            ' default, RotateNoneFlipNone.
            If lastElementData.rotate = RotateFlipType.Rotate90FlipNone Then
                rotate = RotateFlipType.Rotate270FlipNone
            ElseIf lastElementData.rotate = RotateFlipType.Rotate270FlipNone Then
                rotate = RotateFlipType.Rotate90FlipNone
            End If
            ' The redo entry gets the inverse as well, so Redo inverts it once more and reapplies
            ' the original turn: 90 becomes 270 here, and 270 becomes 90 in Redo.
            data = New UndoData(lastElementData.str, _inputBitmap, sPoint, ePoint, cond, clickCond, rotate)
            undoStack.RemoveAt(undoStack.Count - 1)
            redoStack.Add(data)
            ' Entries made without a bitmap backup keep the present bitmap.
            If Not IsNothing(lastElementData.bmp) Then
                _inputBitmap = lastElementData.bmp
                pbxMain.Size = New Size(_inputBitmap.Width * _scale, _inputBitmap.Height * _scale)
                pbxMain.Invalidate()
                AdjustSize()
            End If
            sPoint = lastElementData.sPoint
            ePoint = lastElementData.ePoint
            cond = lastElementData.cond
            clickCond = lastElementData.clickCond
            ' Applied after the bitmap is restored, because for a rotation entry the restored
            ' reference is the turned bitmap.
            If rotate <> RotateFlipType.RotateNoneFlipNone Then
                _inputBitmap.RotateFlip(rotate)
                pbxMain.Size = New Size(_inputBitmap.Width * _scale, _inputBitmap.Height * _scale)
                pbxMain.Invalidate()
            End If
            ' Rebuilds the display copy for the restored or turned bitmap.
            RefreshImage()
            RaiseEvent StatusMessage("「元に戻す」を適用しました。：" & lastElementData.str)
            pbxMain.Invalidate()
        End If
        If redoStack.Count = 1 Then
            RaiseEvent RedoEnableChanged()
        End If
        If undoStack.Count = 0 Then
            RaiseEvent UndoEnableChanged()
        End If
        ' A restored None state clears the frame through SetRegion. Any other state, including a
        ' half-finished click mode, is reported as a created region.
        If cond = DragCondition.None Then
            SetRegion()
        Else
            RaiseEvent RegionCreated()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Undo between the two lists. It takes the newest redo entry, pushes the present state
    ''' onto undoStack with the inverse rotation, restores the entry, and applies its rotate.
    ''' </summary>
    Public Sub Redo()
        If redoStack.Count > 0 Then
            Dim lastElementData As UndoData = redoStack.Item(redoStack.Count - 1), data As UndoData, rotate As RotateFlipType
            If lastElementData.rotate = RotateFlipType.Rotate90FlipNone Then
                rotate = RotateFlipType.Rotate270FlipNone
            ElseIf lastElementData.rotate = RotateFlipType.Rotate270FlipNone Then
                rotate = RotateFlipType.Rotate90FlipNone
            End If
            data = New UndoData(lastElementData.str, _inputBitmap, sPoint, ePoint, cond, clickCond, rotate)
            redoStack.RemoveAt(redoStack.Count - 1)
            undoStack.Add(data)
            If Not IsNothing(lastElementData.bmp) Then
                _inputBitmap = lastElementData.bmp
                pbxMain.Size = New Size(_inputBitmap.Width * _scale, _inputBitmap.Height * _scale)
                pbxMain.Invalidate()
                AdjustSize()
            End If
            sPoint = lastElementData.sPoint
            ePoint = lastElementData.ePoint
            cond = lastElementData.cond
            clickCond = lastElementData.clickCond
            If rotate <> RotateFlipType.RotateNoneFlipNone Then
                _inputBitmap.RotateFlip(rotate)
                pbxMain.Size = New Size(_inputBitmap.Width * _scale, _inputBitmap.Height * _scale)
                pbxMain.Invalidate()
            End If
            RefreshImage()
            RaiseEvent StatusMessage("「やり直し」を適用しました。：" & lastElementData.str)
            pbxMain.Invalidate()
        End If
        ' A count of 1 means undoStack has just become non-empty.
        If undoStack.Count = 1 Then
            RaiseEvent UndoEnableChanged()
        End If
        If redoStack.Count = 0 Then
            RaiseEvent RedoEnableChanged()
        End If
        If cond = DragCondition.None Then
            SetRegion()
        Else
            RaiseEvent RegionCreated()
        End If
    End Sub

    ''' <summary>
    ''' Raises RedoEnableChanged on every call, even when the list was already empty.
    ''' </summary>
    Public Sub RedoClear()
        redoStack.Clear()
        RaiseEvent RedoEnableChanged()
    End Sub

    Public Property Settings() As SettingsBase
        Get
            Return _settings
        End Get
        Set(value As SettingsBase)
            _settings = value
        End Set
    End Property

    ''' <summary>
    ''' Setting it only stores the value; the display copy and pbxMain keep their old size until
    ''' RefreshImage runs or the box is resized.
    ''' </summary>
    Public Property ImageScale() As Decimal
        Get
            Return _scale
        End Get
        Set(value As Decimal)
            _scale = value
        End Set
    End Property

    Public ReadOnly Property DragCondition() As DragCondition
        Get
            Return cond
        End Get
    End Property

    Public ReadOnly Property DrawHCenter() As Boolean
        Get
            Return _drawHCenter
        End Get
    End Property

    Public ReadOnly Property DrawVCenter() As Boolean
        Get
            Return _drawVCenter
        End Get
    End Property

    ''' <summary>
    ''' True while a bitmap is loaded; ImageRelease and a failed SetImage make it False.
    ''' </summary>
    Public ReadOnly Property ImageFlg() As Boolean
        Get
            If IsNothing(_inputBitmap) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    ''' <summary>
    ''' True only in the Created state that PlaceFaceFrame sets; a frame being drawn, resized or
    ''' moved reads False.
    ''' </summary>
    <Obsolete("そのうちなくす")>
    Public ReadOnly Property RegionFlg() As Boolean
        Get
            If cond = DragCondition.Created Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public Property SavedFlg() As Boolean
        Get
            Return _saved
        End Get
        Set(value As Boolean)
            _saved = value
        End Set
    End Property
    ''' <summary>
    ''' The working image at full resolution. All edits act on it, and frames are mapped onto it by
    ''' dividing by _scale. Image hands out this object itself.
    ''' </summary>
    Protected _inputBitmap As Bitmap

    Public ReadOnly Property Image() As Bitmap
        Get
            Return _inputBitmap
        End Get
    End Property

    ''' <summary>
    ''' Metadata items read from the loaded file, kept apart from the working copy.
    ''' </summary>
    Private _propertyItems() As System.Drawing.Imaging.PropertyItem
    Public Property PropertyItems() As System.Drawing.Imaging.PropertyItem()
        Get
            Return _propertyItems
        End Get
        Set(value As System.Drawing.Imaging.PropertyItem())
            _propertyItems = value
        End Set
    End Property

    Protected _inputFileName As String
    Public Property InputFileName() As String
        Get
            Return _inputFileName
        End Get
        Set(value As String)
            _inputFileName = value
        End Set
    End Property

#End Region

#Region "メインappから画像を設定する"
    ''' <summary>
    ''' Replaces the working image with a host-made bitmap, after saving the old one in the undo
    ''' list under undotext, which also clears redo. The frame, scale and pbxMain size stay as they
    ''' are; only the display copy is rebuilt.
    ''' </summary>
    Public Sub SetImage(image As System.Drawing.Bitmap, undotext As String)
        InsertUndoStack(undotext, True)
        _inputBitmap = image
        RefreshImage()
        pbxMain.Invalidate()
    End Sub
#End Region

#Region "プレビュー中有効な移動や拡大"

    ''' <summary>
    ''' Target of CreatePreview, which reads its Width and Height; it must be set before the first
    ''' drag.
    ''' </summary>
    Private _previewPictureBox As PictureBox

    Public Property PreviewPictureBox() As PictureBox
        Get
            Return _previewPictureBox
        End Get
        Set(ByVal value As PictureBox)
            _previewPictureBox = value
        End Set
    End Property
#End Region

#Region "ドラッグできる幅（元"

    ''' <summary>
    ''' Half-width, in display pixels, of the grab band around the frame's edges and corners: with
    ''' 5, a press within 5 pixels of a corner picks that corner.
    ''' </summary>
    Private _dragAreaWidth As Integer = 5
    Public Property DragAreaWidth() As Integer
        Get
            Return _dragAreaWidth
        End Get
        Set(ByVal value As Integer)
            _dragAreaWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Pen width of the dashed frame drawn while dragging.
    ''' </summary>
    Private _dragLineWidth As Integer = 2
    Public Property DragLineWidth() As Integer
        Get
            Return _dragLineWidth
        End Get
        Set(ByVal value As Integer)
            _dragLineWidth = value
        End Set
    End Property

#End Region

#Region "画面サイズを画像ジャストフィット"
    ''' <summary>
    ''' With AutoSizing on, takes the smaller of the width and height fit ratios so the whole image
    ''' fits the control: a 600×400 control and a 3000×1000 image give 0.2 and 0.4, so the scale
    ''' becomes 0.2.
    ''' </summary>
    Public Sub AdjustSize()
        If IsAutoSize Then
            If Not IsNothing(_inputBitmap) Then
                ' / is floating-point division in VB, so the ratios keep their fractions.
                If Me.Width / _inputBitmap.Width < Me.Height / _inputBitmap.Height Then
                    Me.ImageScale = Me.Width / _inputBitmap.Width
                Else
                    Me.ImageScale = Me.Height / _inputBitmap.Height
                End If
            End If
        End If
    End Sub
#End Region

#Region "中心線の描画"
    ''' <summary>
    ''' The lines appear during the next drag; Invalidate only repaints the box.
    ''' </summary>
    Public Sub SwitchCenterLines(HCenter As Boolean, VCenter As Boolean)
        _drawHCenter = HCenter
        _drawVCenter = VCenter
        pbxMain.Invalidate()
    End Sub
#End Region

#Region "右回転"

    ''' <summary>
    ''' Turns the working bitmap a quarter right in place. The undo entry is made first and holds
    ''' this same object with Rotate90, so Undo turns it back with Rotate270. The frame is dropped
    ''' because its coordinates no longer fit the turned image.
    ''' </summary>
    Public Sub RotateRight()
        InsertUndoStack("画像の右回転", True, rotate:=RotateFlipType.Rotate90FlipNone)
        _inputBitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)

        ' Swapping the box's sides matches the turned image at the same scale: 990×660 becomes
        ' 660×990.
        pbxMain.Size = New Size(pbxMain.Size.Height, pbxMain.Size.Width)
        AdjustSize()
        SetRegion()
        pbxMain.Invalidate()
    End Sub

#End Region

#Region "左回転"

    ''' <summary>
    ''' Same as RotateRight with a left quarter turn, stored as Rotate270 so that Undo applies
    ''' Rotate90.
    ''' </summary>
    Public Sub RotateLeft()
        InsertUndoStack("画像の左回転", True, rotate:=RotateFlipType.Rotate270FlipNone)
        _inputBitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)

        pbxMain.Size = New Size(pbxMain.Size.Height, pbxMain.Size.Width)
        AdjustSize()
        SetRegion()
        pbxMain.Invalidate()
    End Sub
#End Region

    ''' <summary>
    ''' Starts the three-click passport mode. MouseMove draws the guide for the awaited click, and
    ''' MouseUp records the center X, head Y and chin Y; PlaceFaceFrame then sets the frame in
    ''' passport proportions.
    ''' </summary>
    Public Sub AutoPassport()
        RaiseEvent StatusMessage("[パスポートトリミング] 顔の中心を決定してください。")
        cond = DragCondition.AutoPassport
        clickCond = ClickCondition.Center
        _sPoint = sPoint
        _ePoint = ePoint
        pbxMain.Invalidate()
    End Sub

    ''' <summary>
    ''' Same three clicks as AutoPassport, ending in a frame where the face fills half the height.
    ''' </summary>
    Public Sub AutoOriginal()
        RaiseEvent StatusMessage("[オートトリミング] 顔の中心を決定してください。")
        cond = DragCondition.AutoOriginal
        clickCond = ClickCondition.Center
        _sPoint = sPoint
        _ePoint = ePoint
        pbxMain.Invalidate()
    End Sub

#Region "傾きを補正する(水平)"
    ''' <summary>
    ''' Starts two-click leveling: the first left release fixes pFirst, the second fixes pSecond,
    ''' and TiltImage turns the image so the line between them becomes horizontal.
    ''' </summary>
    Public Sub TiltModify()
        RaiseEvent StatusMessage("[傾き補正(水平)] 始点を決定してください。")
        cond = DragCondition.TiltModify
        clickCond = ClickCondition.First
        _sPoint = sPoint
        _ePoint = ePoint
        pbxMain.Invalidate()
    End Sub
#End Region

#Region "傾きを補正する(垂直)"

    ''' <summary>
    ''' The vertical counterpart: the two clicks mark a line that TiltImageV turns upright.
    ''' </summary>
    Public Sub TiltModifyV()
        RaiseEvent StatusMessage("[傾き補正(垂直)] 始点を決定してください。")
        cond = DragCondition.TiltModifyV
        clickCond = ClickCondition.First
        _sPoint = sPoint
        _ePoint = ePoint
        pbxMain.Invalidate()
    End Sub

#End Region

#Region "傾き補正の実装"

    ''' <summary>
    ''' Turns the image by the angle of the line from pFirst to pSecond onto a new white canvas big
    ''' enough for the turned image, and makes that the working image. The points are display
    ''' coordinates, but an angle does not depend on scale, so it holds for the full image. Because
    ''' a new bitmap replaces the old one, the reference saved in the undo list keeps the untilted
    ''' image.
    ''' </summary>
    Protected Sub TiltImage(pFirst As Point, pSecond As Point)
        ' The slope is negated so that GDI+'s clockwise-positive rotation levels it: clicks at
        ' (0,0) and (100,10) give atan(0.1) ≈ 0.0997, so r ≈ -0.0997 and d ≈ -5.71°. Clicks with
        ' the same X divide by zero, which gives an infinite slope and a quarter turn.
        Dim r As Single = -Math.Atan((pSecond.Y - pFirst.Y) / (pSecond.X - pFirst.X))
        Dim d As Single = r * (180 / Math.PI)

        ' Bounding box of the turned image, w|cos r| + h|sin r| by w|sin r| + h|cos r|: a 1000×800
        ' image turned 5.71° needs about 1075×896.
        Dim tmp As Bitmap = New Bitmap(
                   CInt(Math.Abs(_inputBitmap.Width * Math.Cos(r)) + Math.Abs(_inputBitmap.Height * Math.Sin(r))),
                   CInt(Math.Abs(_inputBitmap.Width * Math.Sin(r)) + Math.Abs(_inputBitmap.Height * Math.Cos(r))))
        Dim g As Graphics = Graphics.FromImage(tmp)
        ' White fills the corners that the turned image leaves uncovered.
        g.Clear(Color.White)
        ' Made after tmp exists but before _inputBitmap is replaced, so the entry holds the
        ' untilted image.
        InsertUndoStack("顔の傾き補正(水平)", bmpbackup:=True)

        Dim center As New Point(CInt(tmp.Width / 2), CInt(tmp.Height / 2))

        ' With Append the steps apply in order. The first step centers the old image on the larger
        ' canvas, and the next three turn it about the canvas center by moving that center to the
        ' origin, rotating, and moving it back.
        g.TranslateTransform((tmp.Width - _inputBitmap.Width) / 2, (tmp.Height - _inputBitmap.Height) / 2)
        '回転する前に座標を平行移動しておく
        g.TranslateTransform(-center.X, -center.Y, Drawing2D.MatrixOrder.Append)
        '回転
        g.RotateTransform(d, Drawing2D.MatrixOrder.Append)
        '平行移動を戻す
        g.TranslateTransform(center.X, center.Y, Drawing2D.MatrixOrder.Append)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        ' Drawn at its own pixel size, so only the transform places it.
        g.DrawImageUnscaled(_inputBitmap, 0, 0)
        ' Copied so that tmp and its Graphics can be disposed below.
        _inputBitmap = New Bitmap(tmp)
        ' The box follows the larger image at the present scale, and a changed size rebuilds the
        ' display copy through pbxMain_SizeChanged.
        pbxMain.Size = New Size(_inputBitmap.Width * _scale, _inputBitmap.Height * _scale)
        pbxMain.Invalidate()
        AdjustSize()
        g.Dispose()
        tmp.Dispose()
    End Sub

    ''' <summary>
    ''' Same as TiltImage, but the angle is measured against the vertical, as dx/dy, and is not
    ''' negated.
    ''' </summary>
    Protected Sub TiltImageV(pFirst As Point, pSecond As Point)
        ' Clicks at (50,0) and (60,100) give atan(0.1) ≈ 5.71°, a clockwise turn that swings the
        ' lower point back under the upper one.
        Dim r As Single = Math.Atan((pSecond.X - pFirst.X) / (pSecond.Y - pFirst.Y))
        Dim d As Single = r * (180 / Math.PI)

        Dim tmp As Bitmap = New Bitmap(
                   CInt(Math.Abs(_inputBitmap.Width * Math.Cos(r)) + Math.Abs(_inputBitmap.Height * Math.Sin(r))),
                   CInt(Math.Abs(_inputBitmap.Width * Math.Sin(r)) + Math.Abs(_inputBitmap.Height * Math.Cos(r))))
        Dim g As Graphics = Graphics.FromImage(tmp)
        g.Clear(Color.White)
        ' Taken at the same point as in TiltImage, so the entry keeps the image as it was before
        ' this turn.
        InsertUndoStack("顔の傾き補正(垂直)", bmpbackup:=True)

        Dim center As New Point(CInt(tmp.Width / 2), CInt(tmp.Height / 2))

        g.TranslateTransform((tmp.Width - _inputBitmap.Width) / 2, (tmp.Height - _inputBitmap.Height) / 2)
        '回転する前に座標を平行移動しておく
        g.TranslateTransform(-center.X, -center.Y, Drawing2D.MatrixOrder.Append)
        '回転
        g.RotateTransform(d, Drawing2D.MatrixOrder.Append)
        '平行移動を戻す
        g.TranslateTransform(center.X, center.Y, Drawing2D.MatrixOrder.Append)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        g.DrawImageUnscaled(_inputBitmap, 0, 0)
        _inputBitmap = New Bitmap(tmp)
        pbxMain.Size = New Size(_inputBitmap.Width * _scale, _inputBitmap.Height * _scale)
        pbxMain.Invalidate()
        AdjustSize()
        g.Dispose()
        tmp.Dispose()
    End Sub

#End Region

#Region "画像解放（コンテキストメニュー用"
    ''' <summary>
    ''' Does nothing when no image is loaded. Afterwards ImageFlg is False, and MouseDown no longer
    ''' starts new frames.
    ''' </summary>
    Public Sub ImageRelease()
        If Not IsNothing(_inputBitmap) Then
            _inputBitmap.Dispose()
            _inputBitmap = Nothing
            ' The frame and the history belong to the released image.
            PhotoSizeChange()
        End If
    End Sub
#End Region

#Region "pictureBox1_MouseDown    pictureBox1でクリックした地点を始点、終点としてセットする"
    ''' <summary>
    ''' Decides what a left press will do from the mode and where it lands. In auto and tilt modes
    ''' it only stores tmpPoint for MouseUp. With no mode and an image loaded, it starts a new frame
    ''' at the press. Otherwise it tests the grab bands in a fixed order, corners first (NE, SW, NW,
    ''' SE), then edges (W, E, N, S), then the inner area for Moving, and the first match wins. A
    ''' press outside all of them leaves cond unchanged.
    ''' </summary>
    Protected Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxMain.MouseDown
        ' Takes keyboard focus so that the arrow keys reach MainCanvasBase_KeyUp.
        Me.Focus()

        If (e.Button = MouseButtons.Left) Then
            If cond = DragCondition.AutoPassport Or cond = DragCondition.AutoOriginal Then
                tmpPoint = e.Location
            ElseIf cond = DragCondition.TiltModify Then
                tmpPoint = e.Location
            ElseIf cond = DragCondition.TiltModifyV Then
                tmpPoint = e.Location
            ElseIf (cond = DragCondition.None AndAlso Not IsNothing(_inputBitmap)) Then
                '現在の作成状況を修正
                cond = DragCondition.Creating
                ' Both ends start at the press; sPos and ePos below carry the drag itself.
                sPoint = e.Location
                ePoint = e.Location
            ElseIf e.X <= ePoint.X + DragAreaWidth AndAlso
                    ePoint.X - DragAreaWidth <= e.X AndAlso
                    sPoint.Y - DragAreaWidth <= e.Y AndAlso
                    e.Y <= sPoint.Y + DragAreaWidth Then
                '現在の作成状況を修正
                cond = DragCondition.SizingNE
            ElseIf e.X <= sPoint.X + DragAreaWidth AndAlso
                    sPoint.X - DragAreaWidth <= e.X AndAlso
                    ePoint.Y - DragAreaWidth <= e.Y AndAlso
                    e.Y <= ePoint.Y + DragAreaWidth Then
                cond = DragCondition.SizingSW
            ElseIf e.X <= sPoint.X + DragAreaWidth AndAlso
                    sPoint.X - DragAreaWidth <= e.X AndAlso
                    sPoint.Y - DragAreaWidth <= e.Y AndAlso
                    e.Y <= sPoint.Y + DragAreaWidth Then
                '現在の作成状況を修正
                cond = DragCondition.SizingNW
            ElseIf e.X <= ePoint.X + DragAreaWidth AndAlso
                    ePoint.X - DragAreaWidth <= e.X AndAlso
                    ePoint.Y - DragAreaWidth <= e.Y AndAlso
                    e.Y <= ePoint.Y + DragAreaWidth Then
                '現在の作成状況を修正
                cond = DragCondition.SizingSE
            ElseIf sPoint.Y <= e.Y AndAlso e.Y <= ePoint.Y AndAlso
                    e.X <= sPoint.X + DragAreaWidth AndAlso
                    sPoint.X - DragAreaWidth <= e.X Then
                ' Edge bands are reached only when no corner matched, and they span only between
                ' the frame's ends: with sPoint (100,100), a press at (103,102) has already been
                ' caught as SizingNW.
                cond = DragCondition.SizingWest
            ElseIf sPoint.Y <= e.Y AndAlso e.Y <= ePoint.Y AndAlso
                    e.X <= ePoint.X + DragAreaWidth AndAlso
                    ePoint.X - DragAreaWidth <= e.X Then
                cond = DragCondition.SizingEast
            ElseIf sPoint.X <= e.X AndAlso e.X <= ePoint.X AndAlso
                    e.Y <= sPoint.Y + DragAreaWidth AndAlso
                    sPoint.Y - DragAreaWidth <= e.Y Then
                cond = DragCondition.SizingNorth
            ElseIf sPoint.X <= e.X AndAlso e.X <= ePoint.X AndAlso
                    e.Y <= ePoint.Y + DragAreaWidth AndAlso
                    ePoint.Y - DragAreaWidth <= e.Y Then
                cond = DragCondition.SizingSouth
            ElseIf sPoint.X + DragAreaWidth <= e.X AndAlso
                sPoint.Y + DragAreaWidth <= e.Y AndAlso
                e.X <= ePoint.X - DragAreaWidth AndAlso
                e.Y <= ePoint.Y - DragAreaWidth Then
                ' The inner area shrinks by DragAreaWidth on each side, so it never overlaps an
                ' edge band: a frame from (100,100) to (200,180) moves from presses within
                ' (105,105)–(195,175).
                cond = DragCondition.Moving
            End If

            ' Every left press starts sPos and ePos together; MouseMove moves ePos, and
            ' GetNewPoints measures the drag as ePos - sPos.
            sPos = e.Location
            ePos = e.Location
        ElseIf e.Button = MouseButtons.Right Then
            '位置移動制限可能なときのみ場所変更
            If cond = DragCondition.AutoPassport Or _
            cond = DragCondition.TiltModify Or cond = DragCondition.TiltModifyV Then
                tmpPoint = e.Location
            End If
        End If
    End Sub

#End Region

#Region "pictureBox1_MouseMove    移動中の点を終点、ただしその点が不可侵域を超えている場合は制限された終点とする"

    ''' <summary>
    ''' In an auto or tilt mode, draws the guide for the step being awaited. Otherwise it sets the
    ''' cursor for what a press here would do and, while the left button is held, draws the dashed
    ''' frame from GetNewPoints and updates the preview. Everything is drawn through CreateGraphics
    ''' after pbxMain.Refresh has erased the previous guide, so it lasts only until the next
    ''' repaint.
    ''' </summary>
    Protected Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles pbxMain.MouseMove
        Dim gr As Graphics, str As String

        Dim sizeOfStr As SizeF, pen As Pen, penV As Pen, penH As Pen, center As Point, tlp As Point, rbp As Point
        Try
            gr = pbxMain.CreateGraphics()
            If (cond = DragCondition.AutoPassport OrElse cond = DragCondition.AutoOriginal) AndAlso clickCond = ClickCondition.Center Then
                pbxMain.Cursor = Cursors.Cross
                gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                '前の枠を消去
                pbxMain.Refresh()
                '顔の中心線を描画
                gr.DrawLine(New Pen(Color.Red, 2), e.X, 0, e.X, pbxMain.Height)
                '中心線のタイトルを描画
                DrawString(e.X + 1, 1, "Center（顔の中心）")
            ElseIf (cond = DragCondition.AutoPassport OrElse cond = DragCondition.AutoOriginal) AndAlso clickCond = ClickCondition.Head Then
                pbxMain.Cursor = Cursors.Cross
                gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                pbxMain.Refresh()
                '顔の頭の線を描画
                gr.DrawLine(New Pen(Color.Green, 2), 0, e.Y, pbxMain.Width, e.Y)
                '頭の線のタイトルを描画
                str = "Head（頭の頂点）"
                ' Measured so that the label sits just above the head line, 2 pixels clear of it.
                sizeOfStr = gr.MeasureString(str, New Font("メイリオ", 10), 300, New StringFormat())
                DrawString(1, e.Y - 2 - sizeOfStr.Height, "Head（頭の頂点）")
            ElseIf (cond = DragCondition.AutoPassport OrElse cond = DragCondition.AutoOriginal) AndAlso clickCond = ClickCondition.Chin Then
                pbxMain.Cursor = Cursors.Cross
                gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                '前の枠を消去
                pbxMain.Refresh()
                '顔のあごの線を描画
                gr.DrawLine(New Pen(Color.Blue, 2), 0, e.Y, pbxMain.Width, e.Y)
                '顎の線のタイトルを描画
                DrawString(1, e.Y + 1, "Chin（あごの頂点）")
            ElseIf (cond = DragCondition.TiltModify OrElse cond = DragCondition.TiltModifyV) AndAlso clickCond = ClickCondition.First Then
                pbxMain.Cursor = Cursors.Cross
                gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                '前の枠を消去
                pbxMain.Refresh()
                '目の中心線を描画
                gr.DrawLine(New Pen(Color.Blue, 2), e.X, 0, e.X, pbxMain.Height)
                '目の中心線を描画
                gr.DrawLine(New Pen(Color.Blue, 2), 0, e.Y, pbxMain.Width, e.Y)
                '中心線のタイトルを描画
                DrawString(e.X + 1, 0, "始点を選択")
            ElseIf cond = DragCondition.TiltModify AndAlso clickCond = ClickCondition.Second Then
                '傾き補正の第二補助線
                If pFirst.X < e.X AndAlso pFirst.Y < e.Y Then
                    ' The cursor shows the pointer's quadrant around pFirst; when the pointer
                    ' shares pFirst's X or Y, no branch matches and the cursor stays as it was.
                    pbxMain.Cursor = Cursors.PanNE
                ElseIf pFirst.X < e.X AndAlso e.Y < pFirst.Y Then
                    pbxMain.Cursor = Cursors.PanSE
                ElseIf e.X < pFirst.X AndAlso e.Y < pFirst.Y Then
                    pbxMain.Cursor = Cursors.PanSW
                ElseIf e.X < pFirst.X AndAlso pFirst.Y < e.Y Then
                    pbxMain.Cursor = Cursors.PanNW
                End If
                gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                pen = New Pen(Color.Red, 2)
                pen.DashStyle = Drawing2D.DashStyle.Dash
                pbxMain.Refresh()
                gr.DrawLine(pen, pFirst.X, pFirst.Y, e.X, e.Y)
                ' A small blue cross marks pFirst, 8 pixels each way.
                gr.DrawLine(New Pen(Color.Blue, 2), pFirst.X - 8, pFirst.Y, pFirst.X + 8, pFirst.Y)
                gr.DrawLine(New Pen(Color.Blue, 2), pFirst.X, pFirst.Y - 8, pFirst.X, pFirst.Y + 8)
                DrawString(e.X + 10, e.Y + 10, "終点（両眼と平行に）")
            ElseIf cond = DragCondition.TiltModifyV AndAlso clickCond = ClickCondition.Second Then
                '傾き補正(垂直)の第二補助線
                If pFirst.X < e.X AndAlso pFirst.Y < e.Y Then
                    pbxMain.Cursor = Cursors.PanSW
                ElseIf pFirst.X < e.X AndAlso e.Y < pFirst.Y Then
                    pbxMain.Cursor = Cursors.PanNW
                ElseIf e.X < pFirst.X AndAlso e.Y < pFirst.Y Then
                    pbxMain.Cursor = Cursors.PanNE
                ElseIf e.X < pFirst.X AndAlso pFirst.Y < e.Y Then
                    pbxMain.Cursor = Cursors.PanSE
                End If
                gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                penV = New Pen(Color.Red, 2)
                penV.DashStyle = Drawing2D.DashStyle.Dash
                pbxMain.Refresh()
                gr.DrawLine(penV, pFirst.X, pFirst.Y, e.X, e.Y)
                gr.DrawLine(New Pen(Color.Blue, 2), pFirst.X - 8, pFirst.Y, pFirst.X + 8, pFirst.Y)
                gr.DrawLine(New Pen(Color.Blue, 2), pFirst.X, pFirst.Y - 8, pFirst.X, pFirst.Y + 8)
                DrawString(e.X + 10, e.Y + 10, "終点（顔の中心線と平行に）")
            Else
                ' The tests mirror MouseDown's, so the cursor shows what a press would start.
                ' AndAlso binds tighter than OrElse, so during a drag the matching cond keeps its
                ' cursor even after the pointer leaves the band.
                If (cond = DragCondition.None Or cond = DragCondition.Creating) Then
                    pbxMain.Cursor = Cursors.Cross
                ElseIf cond = DragCondition.SizingNE OrElse _
                        e.X <= ePoint.X + DragAreaWidth AndAlso _
                        ePoint.X - DragAreaWidth <= e.X AndAlso _
                        sPoint.Y - DragAreaWidth <= e.Y AndAlso _
                        e.Y <= sPoint.Y + DragAreaWidth Then
                    pbxMain.Cursor = Cursors.SizeNESW
                ElseIf cond = DragCondition.SizingSW OrElse _
                        e.X <= sPoint.X + DragAreaWidth AndAlso _
                        sPoint.X - DragAreaWidth <= e.X AndAlso _
                        ePoint.Y - DragAreaWidth <= e.Y AndAlso _
                        e.Y <= ePoint.Y + DragAreaWidth Then
                    pbxMain.Cursor = Cursors.SizeNESW
                ElseIf cond = DragCondition.SizingNW OrElse _
                        e.X <= sPoint.X + DragAreaWidth AndAlso _
                        sPoint.X - DragAreaWidth <= e.X AndAlso _
                        sPoint.Y - DragAreaWidth <= e.Y AndAlso _
                        e.Y <= sPoint.Y + DragAreaWidth Then
                    pbxMain.Cursor = Cursors.SizeNWSE
                ElseIf cond = DragCondition.SizingSE OrElse _
                        e.X <= ePoint.X + DragAreaWidth AndAlso _
                        ePoint.X - DragAreaWidth <= e.X AndAlso _
                        ePoint.Y - DragAreaWidth <= e.Y AndAlso _
                        e.Y <= ePoint.Y + DragAreaWidth Then
                    pbxMain.Cursor = Cursors.SizeNWSE
                ElseIf cond = DragCondition.SizingWest OrElse _
                        sPoint.Y <= e.Y AndAlso e.Y <= ePoint.Y AndAlso _
                        e.X <= sPoint.X + DragAreaWidth AndAlso _
                        sPoint.X - DragAreaWidth <= e.X Then
                    pbxMain.Cursor = Cursors.SizeWE
                ElseIf cond = DragCondition.SizingEast OrElse _
                        sPoint.Y <= e.Y AndAlso e.Y <= ePoint.Y AndAlso _
                        e.X <= ePoint.X + DragAreaWidth AndAlso _
                        ePoint.X - DragAreaWidth <= e.X Then
                    pbxMain.Cursor = Cursors.SizeWE
                ElseIf cond = DragCondition.SizingNorth OrElse _
                        sPoint.X <= e.X AndAlso e.X <= ePoint.X AndAlso _
                        e.Y <= sPoint.Y + DragAreaWidth AndAlso _
                        sPoint.Y - DragAreaWidth <= e.Y Then
                    pbxMain.Cursor = Cursors.SizeNS
                ElseIf cond = DragCondition.SizingSouth OrElse _
                        sPoint.X <= e.X AndAlso e.X <= ePoint.X AndAlso _
                        e.Y <= ePoint.Y + DragAreaWidth AndAlso _
                        ePoint.Y - DragAreaWidth <= e.Y Then
                    pbxMain.Cursor = Cursors.SizeNS
                ElseIf cond = DragCondition.Moving OrElse _
                        sPoint.X + DragAreaWidth <= e.X AndAlso _
                        sPoint.Y + DragAreaWidth <= e.Y AndAlso _
                        e.X <= ePoint.X - DragAreaWidth AndAlso _
                        e.Y <= ePoint.Y - DragAreaWidth Then
                    pbxMain.Cursor = Cursors.SizeAll
                ElseIf cond = DragCondition.Created Then
                    pbxMain.Cursor = Cursors.Default
                Else
                    pbxMain.Cursor = Cursors.Default
                End If
                ' The frame is drawn only while the left button is down. GetNewPoints does not
                ' store its result, so every move starts again from the same sPoint and ePoint.
                If e.Button = MouseButtons.Left Then
                    pen = New Pen(Color.Navy, DragLineWidth)
                    pen.DashStyle = Drawing2D.DashStyle.Dash
                    pbxMain.Refresh()
                    ' ePos follows the pointer while sPos stays at the press.
                    ePos = e.Location
                    GetNewPoints(tlp, rbp)
                    gr.DrawRectangle(pen, tlp.X, tlp.Y, rbp.X - tlp.X, rbp.Y - tlp.Y)
                    If ellipseClip Then
                        gr.DrawEllipse(pen, tlp.X, tlp.Y, rbp.X - tlp.X, rbp.Y - tlp.Y)
                    End If
                    ' The preview is cut from the full-resolution image using this same frame.
                    Call CreatePreview(tlp, rbp)

                    ' The halves are converted to Integer with round-half-to-even: tlp (100,100)
                    ' and rbp (201,181) give the center (150,140).
                    center = New Point((tlp.X + rbp.X) / 2, (tlp.Y + rbp.Y) / 2)
                    If _drawHCenter Then
                        gr.DrawLine(Pens.Red, center.X, tlp.Y, center.X, rbp.Y)
                    End If
                    If _drawVCenter Then
                        gr.DrawLine(Pens.Red, tlp.X, center.Y, rbp.X, center.Y)
                    End If
                End If
            End If
        Catch except As Exception
            Throw
        Finally
            ' Disposed in every case, including when the drawing above throws.
            If Not IsNothing(gr) Then
                gr.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "pictureBox1_MouseUp    クリックで進める操作（オート・傾き補正）を完了する"
    ''' <summary>
    ''' Each left release in the auto and tilt modes takes the point recorded in tmpPoint as that
    ''' step's click and moves on to the next step.
    ''' </summary>
    Protected Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles pbxMain.MouseUp
        ' Right releases are ignored, so only left clicks advance a step.
        If e.Button <> MouseButtons.Left Then Exit Sub
        If cond = DragCondition.TiltModify OrElse cond = DragCondition.TiltModifyV Then
            If clickCond = ClickCondition.First Then
                ' The first release fixes the line's start; the next left press and release give
                ' its end.
                pFirst = tmpPoint
                clickCond = ClickCondition.Second
                RaiseEvent StatusMessage("[傾き補正] 終点を決定してください。")
            Else
                pSecond = tmpPoint
                ' Kept before cond is reset, because the call below must still know the direction.
                Dim vertical As Boolean = (cond = DragCondition.TiltModifyV)
                ' The undo entry made by the tilt must hold no click mode.
                cond = DragCondition.None
                clickCond = ClickCondition.None
                If vertical Then
                    TiltImageV(pFirst, pSecond)
                Else
                    TiltImage(pFirst, pSecond)
                End If
                ' Any frame is dropped, since its coordinates referred to the untilted image.
                SetRegion()
                RaiseEvent StatusMessage("傾き補正を適用しました。")
            End If
        ElseIf cond = DragCondition.AutoPassport OrElse cond = DragCondition.AutoOriginal Then
            ' The status prefix matches the mode that was started.
            Dim title As String = If(cond = DragCondition.AutoPassport, "[パスポートトリミング] ", "[オートトリミング] ")
            Select Case clickCond
                Case ClickCondition.Center
                    xCenter = tmpPoint.X
                    clickCond = ClickCondition.Head
                    RaiseEvent StatusMessage(title & "頭の頂点を決定してください。")
                Case ClickCondition.Head
                    yHead = tmpPoint.Y
                    clickCond = ClickCondition.Chin
                    RaiseEvent StatusMessage(title & "あごの頂点を決定してください。")
                Case ClickCondition.Chin
                    yChin = tmpPoint.Y
                    ' The third click ends the mode; PlaceFaceFrame sets cond to Created.
                    PlaceFaceFrame()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Places the frame from the face height. A passport photo is 45 mm high with a 34 mm face and
    ''' 4 mm above the crown; the original layout gives the face half the height, a quarter above.
    ''' </summary>
    Private Sub PlaceFaceFrame()
        Dim face As Single = yChin - yHead
        Dim height, top As Single
        If cond = DragCondition.AutoPassport Then
            ' Passport example: head 100 and chin 202 give a face of 102, a height of 135 and a
            ' top at 100 - 12 = 88.
            height = face * 45 / 34
            top = yHead - height * 4 / 45
        Else
            ' Head 100 and chin 200 give a height of 200 and a top of 50, so the face fills rows
            ' 100–200 of 50–250.
            height = face * 2
            top = yHead - height / 4
        End If
        ' PhotoRatio is width over height; with a ratio of 0.8 and xCenter 300, the passport
        ' height 135 gives a width of 108 and the corners (246,88) and (354,223).
        Dim width As Single = height * _settings.PhotoRatio
        sPoint = New Point(CInt(xCenter - width / 2), CInt(top))
        ePoint = New Point(CInt(xCenter + width / 2), CInt(top + height))
        ' Created marks a finished frame: RegionFlg reads True, and MouseDown now resizes or moves
        ' the frame.
        cond = DragCondition.Created
        clickCond = ClickCondition.None
        RaiseEvent RegionCreated()
        pbxMain.Invalidate()
    End Sub
#End Region

#Region "GetNewPoints()    ドラッグ中の枠の座標"
    ''' <summary>
    ''' Returns the frame that the current drag makes, in display coordinates, without changing
    ''' any state. The frame keeps the photo size's ratio (width / height).
    ''' </summary>
    Public Sub GetNewPoints(ByRef newS As Point, ByRef newE As Point)
        ' Starting from the stored frame means that any mode with no case below (None, Created, an
        ' auto or tilt mode) returns it unchanged.
        newS = sPoint
        newE = ePoint
        Select Case cond
            Case DragCondition.Creating
                ' A new frame grows from the press toward the pointer. Its width is the horizontal
                ' drag and its height follows from the ratio, so vertical movement only picks the
                ' direction: (100,100) to (60,150) at ratio 0.8 gives (60,100)–(100,150). With no
                ' horizontal movement the frame has zero size, and CreatePreviewImage returns
                ' Nothing for it.
                FrameFrom(sPos, Math.Sign(ePos.X - sPos.X), Math.Sign(ePos.Y - sPos.Y), Math.Abs(ePos.X - sPos.X), newS, newE)
            Case DragCondition.Moving
                ' With the limit on, the shift is clamped so the frame stays between 0 and the
                ' displayed image size: sPoint.X 10 and a drag of -30 become -10.
                Dim dx As Integer = ePos.X - sPos.X, dy As Integer = ePos.Y - sPos.Y
                If IsMovingLimit Then
                    dx = Math.Max(-sPoint.X, Math.Min(dx, CInt(_inputBitmap.Width * _scale) - ePoint.X))
                    dy = Math.Max(-sPoint.Y, Math.Min(dy, CInt(_inputBitmap.Height * _scale) - ePoint.Y))
                End If
                newS = New Point(sPoint.X + dx, sPoint.Y + dy)
                newE = New Point(ePoint.X + dx, ePoint.Y + dy)
            Case DragCondition.SizingSE, DragCondition.SizingEast
                ' SE and East keep sPoint fixed, and the width comes from the pointer's X, at
                ' least 1 pixel. Because the height follows the ratio, dragging the east edge also
                ' moves the south edge.
                FrameFrom(sPoint, 1, 1, Math.Max(1, ePos.X - sPoint.X), newS, newE)
            Case DragCondition.SizingNW
                ' NW keeps ePoint fixed and grows up and to the left.
                FrameFrom(ePoint, -1, -1, Math.Max(1, ePoint.X - ePos.X), newS, newE)
            Case DragCondition.SizingNE
                ' NE pins the bottom-left corner (sPoint.X, ePoint.Y).
                FrameFrom(New Point(sPoint.X, ePoint.Y), 1, -1, Math.Max(1, ePos.X - sPoint.X), newS, newE)
            Case DragCondition.SizingSW, DragCondition.SizingWest
                ' SW and West pin the top-right corner (ePoint.X, sPoint.Y).
                FrameFrom(New Point(ePoint.X, sPoint.Y), -1, 1, Math.Max(1, ePoint.X - ePos.X), newS, newE)
            Case DragCondition.SizingSouth
                ' The north and south edges turn the pointer's vertical distance into a width
                ' through the ratio: a south edge dragged 100 pixels below sPoint at ratio 0.8
                ' asks for a width of 80.
                FrameFrom(sPoint, 1, 1, Math.Max(1, ePos.Y - sPoint.Y) * _settings.PhotoRatio, newS, newE)
            Case DragCondition.SizingNorth
                FrameFrom(New Point(sPoint.X, ePoint.Y), 1, -1, Math.Max(1, ePoint.Y - ePos.Y) * _settings.PhotoRatio, newS, newE)
        End Select
    End Sub

    ''' <summary>
    ''' A frame of the given width and the photo ratio, reaching from the fixed corner towards
    ''' (dirX, dirY). With MovingLimit on it is cut back to the displayed image.
    ''' </summary>
    Private Sub FrameFrom(corner As Point, dirX As Integer, dirY As Integer, width As Single, ByRef newS As Point, ByRef newE As Point)
        Dim ratio As Single = _settings.PhotoRatio
        If IsMovingLimit Then
            ' The width is capped by the room left in the dirX direction, then by the room in the
            ' dirY direction converted to a width: corner (100,50) growing up and left at ratio
            ' 0.8 allows at most min(100, 50 × 0.8) = 40.
            width = Math.Min(width, If(dirX < 0, corner.X, CInt(_inputBitmap.Width * _scale) - corner.X))
            width = Math.Min(width, If(dirY < 0, corner.Y, CInt(_inputBitmap.Height * _scale) - corner.Y) * ratio)
        End If
        ' The height is width / ratio rounded by CInt; a zero direction counts as positive.
        Dim other As New Point(corner.X + If(dirX < 0, -1, 1) * CInt(width), corner.Y + If(dirY < 0, -1, 1) * CInt(width / ratio))
        ' Min and Max sort the corners, so newS is always the top-left corner whichever way the
        ' frame grew.
        newS = New Point(Math.Min(corner.X, other.X), Math.Min(corner.Y, other.Y))
        newE = New Point(Math.Max(corner.X, other.X), Math.Max(corner.Y, other.Y))
    End Sub
#End Region

#Region "範囲作成完了イベントとメソッド"

    Public Event RegionCreated()

#End Region

#Region "範囲削除イベントとメソッド"

    Public Event RegionDeleted()

#End Region

#Region "範囲移動完了イベント"

    Public Event RegionMoved()

#End Region

#Region "KeyUpイベント"
    ''' <summary>
    ''' Each released arrow key nudges the stored frame by one display pixel, which is about 3 image
    ''' pixels at 0.33. The preview and the box are refreshed after every key release, arrow or not.
    ''' </summary>
    Public Sub MainCanvasBase_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.Up
                sPoint = New Point(sPoint.X, sPoint.Y - 1)
                ePoint = New Point(ePoint.X, ePoint.Y - 1)
            Case Keys.Down
                sPoint = New Point(sPoint.X, sPoint.Y + 1)
                ePoint = New Point(ePoint.X, ePoint.Y + 1)
            Case Keys.Right
                sPoint = New Point(sPoint.X + 1, sPoint.Y)
                ePoint = New Point(ePoint.X + 1, ePoint.Y)
            Case Keys.Left
                sPoint = New Point(sPoint.X - 1, sPoint.Y)
                ePoint = New Point(ePoint.X - 1, ePoint.Y)
        End Select
        RefreshPreview()
        pbxMain.Invalidate()
    End Sub
#End Region

#Region "pbxMain_SizeChanged"
    ''' <summary>
    ''' Keeps the control the same size as the box, then rebuilds the display copy at the current
    ''' scale.
    ''' </summary>
    Protected Sub pbxMain_SizeChanged(sender As Object, e As EventArgs) Handles pbxMain.SizeChanged
        Me.Size = New Size(pbxMain.Size.Width, pbxMain.Size.Height)
        RefreshImage()
    End Sub
#End Region

#Region "RefreshImage()"

    ''' <summary>
    ''' Rebuilds _inputMiniBitmap from the working image at _scale with high-quality interpolation,
    ''' then repaints the box; it does nothing while no image is loaded.
    ''' </summary>
    Protected Sub RefreshImage()
        Dim g As Graphics
        If Not IsNothing(_inputBitmap) Then
            Try
                If Not IsNothing(_inputMiniBitmap) Then _inputMiniBitmap.Dispose()
                _inputMiniBitmap = New Bitmap(CInt(_inputBitmap.Width * _scale), CInt(_inputBitmap.Height * _scale))
                g = Graphics.FromImage(_inputMiniBitmap)
                g.InterpolationMode = Drawing2D.InterpolationMode.High

                g.DrawImage(_inputBitmap, 0, 0, _scale * _inputBitmap.Width, _scale * _inputBitmap.Height)
                ' Refresh paints at once, where Invalidate would only queue a repaint.
                pbxMain.Refresh()
            Catch except As Exception
                Throw
            Finally
                If Not IsNothing(g) Then
                    g.Dispose()
                End If
            End Try
        End If
    End Sub

#End Region

#Region "DrawString()仕様上の変数X,Y,str"
    ''' <summary>
    ''' Draws a white label with a black border at (x, y) directly onto pbxMain. The label is sized
    ''' by measuring the text in メイリオ 10 with a 300-pixel wrap width, and like the other guides it
    ''' lasts until the next repaint.
    ''' </summary>
    Protected Sub DrawString(x As Single, y As Single, str As String)
        Dim f As Font, g As Graphics, b As SolidBrush
        Try
            g = pbxMain.CreateGraphics()
            b = New SolidBrush(Color.White)
            f = New Font("メイリオ", 10)
            Dim sf As New StringFormat()
            Dim sizeOfStr As SizeF = g.MeasureString(str, f, 300, sf)
            g.FillRectangle(b, x, y, sizeOfStr.Width, sizeOfStr.Height)
            g.DrawRectangle(Pens.Black, x, y, sizeOfStr.Width, sizeOfStr.Height)
            ' The 1-pixel offset keeps the text clear of the border.
            g.DrawString(str, f, Brushes.Black, x + 1, y + 1, sf)
        Catch except As Exception
            Throw
        Finally
            If Not IsNothing(b) Then
                b.Dispose()
            End If
            If Not IsNothing(f) Then
                f.Dispose()
            End If
            If Not IsNothing(g) Then
                g.Dispose()
            End If
        End Try
    End Sub
#End Region

#Region "RefreshPreview()"
    ''' <summary>
    ''' Shows the stored frame in the preview box, as after a key nudge.
    ''' </summary>
    Public Sub RefreshPreview()
        Call CreatePreview(sPoint, ePoint)
    End Sub
#End Region

#Region "PreviewImage()"
    ''' <summary>
    ''' Returns the crop for the stored frame at full resolution, or Nothing when there is no image
    ''' or no valid frame; the caller owns the bitmap.
    ''' </summary>
    Public Function PreviewImage() As Bitmap
        Return CreatePreviewImage(sPoint, ePoint)
    End Function
#End Region

#Region "プレビュー作成"
    ''' <summary>
    ''' Cuts the crop and letterboxes it, in PhotoRatio, into a bitmap the size of
    ''' PreviewPictureBox, then draws that onto the box. When the crop is Nothing, the box is left
    ''' as it was.
    ''' </summary>
    Protected Sub CreatePreview(sPos As Point, ePos As Point)
        Dim bmp As Bitmap = CreatePreviewImage(sPos, ePos)
        Dim srcBmp As New Bitmap(PreviewPictureBox.Width, PreviewPictureBox.Height)
        Dim srcGr As Graphics
        Dim gr As Graphics
        Try
            If Not IsNothing(bmp) Then
                srcGr = Graphics.FromImage(srcBmp)

                Dim destRect As Rectangle
                ' A box taller than the ratio needs gets the full width, centered vertically: a
                ' 200×300 box at ratio 0.8 wants 250 rows, so the crop goes to (0,25) at 200×250.
                ' Otherwise the crop gets the full height, centered horizontally.
                If PreviewPictureBox.Height > PreviewPictureBox.Width / _settings.PhotoRatio Then
                    destRect = New Rectangle(0, CInt((PreviewPictureBox.Height - PreviewPictureBox.Width / _settings.PhotoRatio) / 2), PreviewPictureBox.Width, CInt(PreviewPictureBox.Width / _settings.PhotoRatio))
                Else
                    destRect = New Rectangle(CInt((PreviewPictureBox.Width - PreviewPictureBox.Height * _settings.PhotoRatio) / 2), 0, CInt((PreviewPictureBox.Height * _settings.PhotoRatio)), CInt(PreviewPictureBox.Height))
                End If
                srcGr.DrawImage(bmp, destRect)

                gr = PreviewPictureBox.CreateGraphics
                ' srcGr's VisibleClipBounds covers the whole srcBmp, so the bitmap is copied 1:1.
                gr.DrawImage(srcBmp, srcGr.VisibleClipBounds)
            End If
        Catch except As Exception
            Throw
        Finally
            If Not IsNothing(bmp) Then
                bmp.Dispose()
            End If
            If Not IsNothing(srcBmp) Then
                srcBmp.Dispose()
            End If
            If Not IsNothing(srcGr) Then
                srcGr.Dispose()
            End If
            If Not IsNothing(gr) Then
                gr.Dispose()
            End If
        End Try
    End Sub
#End Region

#Region "CreatePreviewImage()"
    ''' <summary>
    ''' Maps a display-coordinate frame back to image pixels by dividing by _scale, then draws that
    ''' part of the working image into a new bitmap of the same pixel size over InitialColor,
    ''' optionally clipped to an ellipse and softened at the edge. Returns Nothing for no image,
    ''' reversed corners, or a frame narrower or shorter than one image pixel; any other result is
    ''' owned by the caller.
    ''' </summary>
    Protected Function CreatePreviewImage(sPos As Point, ePos As Point) As Bitmap
        Dim bmp As Bitmap
        Dim gr As Graphics
        Dim path As Drawing2D.GraphicsPath
        Dim trimmingRect As Rectangle
        Dim myRgn As Region
        Dim pthGrBrush As Drawing2D.PathGradientBrush
        Try
            If Not IsNothing(_inputBitmap) Then

                ''画像ファイル裏で現在の座標に変換
                ''        ''スケールの逆数をかけて逆算で画像から抽出する
                ''        ''念のため、画面上の座標が逆転している場合は制御する
                If sPos.X > ePos.X OrElse sPos.Y > ePos.Y Then
                    Return Nothing
                Else
                    ' At scale 0.33, display (33,66)–(99,165) becomes the image rectangle at
                    ' (100,200), 200×300 in size.
                    trimmingRect = New Rectangle(CInt(sPos.X / _scale), CInt(sPos.Y / _scale), CInt((ePos.X - sPos.X) / _scale), CInt((ePos.Y - sPos.Y) / _scale))
                End If
                ' A side below one image pixel rounds to 0 and is rejected here, since a Bitmap
                ' needs positive sizes.
                If trimmingRect.Width <= 0 OrElse trimmingRect.Height <= 0 Then
                    Return Nothing
                End If
                bmp = New Bitmap(trimmingRect.Width, trimmingRect.Height)
                gr = Graphics.FromImage(bmp)
                '白で塗りつぶす
                gr.Clear(InitialColor)
                path = New Drawing2D.GraphicsPath()

                If ellipseClip Then
                    ' The ellipse fills the new bitmap, and clipping before DrawImage keeps the
                    ' corners outside it in InitialColor.
                    path.AddEllipse(gr.VisibleClipBounds)
                    myRgn = New Region(path)
                    gr.Clip = myRgn
                Else
                    ' The rectangle path only feeds the soft-edge brush below; no clip is set.
                    path.AddRectangle(gr.VisibleClipBounds)
                End If
                ' The source rectangle and the target bounds have the same size, so the pixels are
                ' copied without scaling.
                gr.DrawImage(_inputBitmap, gr.VisibleClipBounds, trimmingRect, GraphicsUnit.Pixel)
                If smoothingClip Then
                    ' The gradient follows the same path as the shape, so the fade hugs the
                    ' ellipse or the rectangle edge.
                    pthGrBrush = New Drawing2D.PathGradientBrush(path)
                    pthGrBrush.SurroundColors = {InitialColor}
                    pthGrBrush.CenterColor = Color.Transparent
                    pthGrBrush.FocusScales = New PointF(smoothingFocusScale, smoothingFocusScale)
                    gr.FillRectangle(pthGrBrush, gr.VisibleClipBounds)
                End If
                ' The Finally block disposes only the drawing tools, not the returned bitmap.
                Return bmp
            Else
                Return Nothing
            End If
        Catch except As Exception
            Throw
        Finally
            If Not IsNothing(gr) Then
                gr.Dispose()
            End If
            If Not IsNothing(path) Then
                path.Dispose()
            End If
            If Not IsNothing(pthGrBrush) Then
                pthGrBrush.Dispose()
            End If
            If Not IsNothing(myRgn) Then
                myRgn.Dispose()
            End If
        End Try
    End Function
#End Region
End Class
