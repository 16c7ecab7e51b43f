' Lets the user drag a selection rectangle over an input bitmap drawn at `_scale`, then export
' that area as a photo-sized image. The drag state `cond` and the display-space corners `sPoint`
' and `ePoint` are shared state. The mouse-up handler settles that state, pushes an undo entry and
' refreshes the preview. Paint reads the same state to draw the overlay. `CreateImage` converts
' the corners back to bitmap pixels to crop and resize. Region events from the base class are
' re-raised as public `Selected*` events.
Option Strict On

Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports draritro.cmnlib

Partial Public Class MainCanvas
    Inherits cmnlib.MainCanvasBase

#Region "プロパティ"

    ''' <summary>
    ''' Holds the same object as the base `_settings`, typed as this project's `Settings`.
    ''' </summary>
    Protected _localsettings As Settings
    Public Property Settings() As Settings
        Get
            Return _localsettings
        End Get
        Set(ByVal value As Settings)
            ' Both fields are assigned together, so base code that reads `_settings` sees the same
            ' settings as this class.
            _localsettings = value
            MyBase._settings = value
        End Set
    End Property

#Region "イメージとしてコピー"
    ''' <summary>
    ''' Crops the selection out of `_inputBitmap` and stretches it to `PhotoSize` without keeping
    ''' the aspect ratio. Each call builds a new bitmap, which the caller must dispose.
    ''' </summary>
    Public ReadOnly Property CreateImage() As Bitmap
        Get
            Try
                ' `None` means no rectangle exists yet, so there is nothing to crop.
                If cond = DragCondition.None Then
                    Throw New Exception("選択範囲が選択されていない可能性があります。" & vbNewLine & _
                        "もう一度、範囲を選択してみてください。")
                End If
                Dim destImage As Bitmap
                Dim newGraphic As Graphics
                ' The corners are in display coordinates, so dividing by `_scale` converts them to
                ' bitmap pixels. For example, with `_scale` 0.5, `sPoint` (100,50) and `ePoint`
                ' (300,250), the result is X 200, Y 100, width 400, height 400.
                Dim selectedRect As Rectangle = New Rectangle( _
                    CInt(sPoint.X / _scale), _
                    CInt(sPoint.Y / _scale), _
                    CInt((ePoint.X - sPoint.X) / _scale), _
                    CInt((ePoint.Y - sPoint.Y) / _scale) _
                )

                'イメージの作成
                destImage = New Bitmap(selectedRect.Width, selectedRect.Height)
                ' The white clear fills any part of the target that the source rectangle does not
                ' cover.
                newGraphic = Graphics.FromImage(destImage)
                newGraphic.Clear(Color.White)
                newGraphic.DrawImage( _
                    _inputBitmap, _
                    0, 0, _
                    selectedRect, _
                    GraphicsUnit.Pixel _
                )
                newGraphic.Dispose()

                'サイズの変更
                Dim width As Integer = _settings.PhotoSize.Width
                ' `_settings` is the base field that the `Settings` setter keeps in step.
                Dim height As Integer = _settings.PhotoSize.Height
                Dim exportImage As Bitmap = New Bitmap(width, height)
                newGraphic = Graphics.FromImage(exportImage)
                ' High-quality interpolation smooths the resampling when the crop is scaled to the
                ' export size.
                newGraphic.InterpolationMode = InterpolationMode.High
                newGraphic.DrawImage(destImage, 0, 0, width, height)
                newGraphic.Dispose()
                destImage.Dispose()
                Return exportImage

            Catch ex As Exception
                ' Rethrows the original exception unchanged, with its stack trace.
                Throw
            End Try
        End Get
    End Property
#End Region

#End Region

#Region "プロシージャ"

    ''' <summary>
    ''' Reacts only to the left button. The automatic and tilt modes, and the no-selection state,
    ''' leave the state and preview untouched.
    ''' </summary>
    Private Sub pbxMain_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxMain.MouseUp
        If e.Button = MouseButtons.Left Then
            Select Case cond
                Case DragCondition.None, DragCondition.AutoPassport, DragCondition.AutoOriginal, DragCondition.TiltModify, DragCondition.TiltModifyV
                    Exit Sub
            End Select

            ' Repaints immediately, before the corners are replaced below.
            pbxMain.Refresh()

            Dim newSPoint As Point
            Dim newEPoint As Point
            ' The two points handed to `GetNewPoints` become the new `sPoint` and `ePoint` below.
            GetNewPoints(newSPoint, newEPoint)
            ' Move and resize drags each push an undo entry with their own label. Any other state
            ' that reaches here records no undo entry.
            Select Case cond
                Case DragCondition.Moving
                    cond = DragCondition.Created
                    InsertUndoStack("選択範囲の移動", False, RotateFlipType.RotateNoneFlipNone)

                Case DragCondition.SizingNW, DragCondition.SizingSE, DragCondition.SizingNE, DragCondition.SizingSW, DragCondition.SizingNorth, DragCondition.SizingSouth, DragCondition.SizingEast, DragCondition.SizingWest
                    cond = DragCondition.Created
                    InsertUndoStack("選択範囲のサイズ変更", False, RotateFlipType.RotateNoneFlipNone)

            End Select
            sPoint = newSPoint
            ePoint = newEPoint
            ' Every path through the drag ends in Created, so the selection is painted.
            cond = DragCondition.Created
            ' The preview is rebuilt on every qualifying release so that it matches the new
            ' corners.
            PreviewPictureBox.Image = PreviewImage()
            pbxMain.Invalidate()
        End If
    End Sub

    'UI
#Region "イベント"

    ''' <summary>
    ''' Public relays of the base class region events, raised by the handlers at the end of the
    ''' class.
    ''' </summary>
    Public Event SelectedRegionCreated()
    Public Event SelectedRegionDeleted()
    Public Event SelectedRegionMoved()

#End Region

#Region "フォーム描画"

    ''' <summary>
    ''' Draws the bitmap scaled by `_scale`, then the selection overlay, but only in the `Created`
    ''' state.
    ''' </summary>
    Private Sub pbxMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbxMain.Paint
        If Not IsNothing(_inputBitmap) Then
            e.Graphics.InterpolationMode = InterpolationMode.High
            e.Graphics.DrawImage(_inputBitmap, 0.0F, 0.0F, CSng(_scale * _inputBitmap.Width), CSng(_scale * _inputBitmap.Height))
            If cond = DragCondition.Created Then
                Dim cPen As Pen = New Pen(Color.Navy, DragLineWidth)
                Dim sbr As SolidBrush = New SolidBrush(Color.FromArgb(128, 0, 0, 0))
                ' Four translucent black bands dim everything outside the selection: above, below,
                ' left and right. The `+1` offsets count the `ePoint` row and column as inside.
                ' For example, with scaled width 200, `sPoint.X` 10 and `ePoint.X` 110, the left
                ' strip is 10 wide and the right strip starts at 111 and is 89 wide. The bands
                ' assume `sPoint` is the upper-left corner.
                e.Graphics.FillRectangle(sbr, 0, 0, _inputBitmap.Width * _scale, sPoint.Y)
                e.Graphics.FillRectangle(sbr, 0, ePoint.Y + 1, _inputBitmap.Width * _scale, (_inputBitmap.Height * _scale) - (ePoint.Y + 1))
                e.Graphics.FillRectangle(sbr, 0, sPoint.Y, sPoint.X, ePoint.Y + 1 - sPoint.Y)
                e.Graphics.FillRectangle(sbr, ePoint.X + 1, sPoint.Y, (_inputBitmap.Width * _scale) - ePoint.X - 1, ePoint.Y + 1 - sPoint.Y)

                cPen.DashStyle = DashStyle.Dash
                e.Graphics.DrawRectangle(cPen, sPoint.X, sPoint.Y, ePoint.X - sPoint.X, ePoint.Y - sPoint.Y)
                cPen.DashStyle = DashStyle.Dot

                ' Midpoint of the selection, used for the optional red guide lines and the four
                ' edge handles.
                Dim center As Point = New Point(CInt((sPoint.X + ePoint.X) / 2), CInt((sPoint.Y + ePoint.Y) / 2))
                If _drawHCenter Then
                    e.Graphics.DrawLine(Pens.Red, center.X, sPoint.Y, center.X, ePoint.Y)
                End If
                If _drawVCenter Then
                    e.Graphics.DrawLine(Pens.Red, sPoint.X, center.Y, ePoint.X, center.Y)
                End If

                ' Eight white squares, each `2*DragAreaWidth+1` on a side, centred on the four
                ' corners and the four edge midpoints.
                e.Graphics.FillRectangle(Brushes.White, center.X - DragAreaWidth, sPoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.FillRectangle(Brushes.White, sPoint.X - DragAreaWidth, center.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.FillRectangle(Brushes.White, center.X - DragAreaWidth, ePoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.FillRectangle(Brushes.White, ePoint.X - DragAreaWidth, center.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.FillRectangle(Brushes.White, sPoint.X - DragAreaWidth, sPoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.FillRectangle(Brushes.White, sPoint.X - DragAreaWidth, ePoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.FillRectangle(Brushes.White, ePoint.X - DragAreaWidth, sPoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.FillRectangle(Brushes.White, ePoint.X - DragAreaWidth, ePoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)

                cPen.DashStyle = DashStyle.Solid
                cPen.Width = 1.0F
                ' Outlines the same eight handles with a solid one-pixel pen.
                e.Graphics.DrawRectangle(cPen, center.X - DragAreaWidth, sPoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.DrawRectangle(cPen, sPoint.X - DragAreaWidth, center.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.DrawRectangle(cPen, center.X - DragAreaWidth, ePoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.DrawRectangle(cPen, ePoint.X - DragAreaWidth, center.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.DrawRectangle(cPen, sPoint.X - DragAreaWidth, sPoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.DrawRectangle(cPen, sPoint.X - DragAreaWidth, ePoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.DrawRectangle(cPen, ePoint.X - DragAreaWidth, sPoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)
                e.Graphics.DrawRectangle(cPen, ePoint.X - DragAreaWidth, ePoint.Y - DragAreaWidth, DragAreaWidth * 2 + 1, DragAreaWidth * 2 + 1)

                ' The pen and brush are created on every paint, so they are released here.
                sbr.Dispose()
                cPen.Dispose()
            End If
        End If
    End Sub

#End Region

#Region "フォーム初期化"
    ''' <summary>
    ''' Goes through the property so that the base `_settings` is set as well.
    ''' </summary>
    Protected Sub MainCanvas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Settings = LoadDefault()
    End Sub
#End Region


#End Region

    ''' <summary>
    ''' These three handlers forward the base class events to this control's public events.
    ''' </summary>
    Private Sub MainCanvas_RegionCreated() Handles Me.RegionCreated
        RaiseEvent SelectedRegionCreated()
    End Sub

    Private Sub MainCanvas_RegionDeleted() Handles Me.RegionDeleted
        RaiseEvent SelectedRegionDeleted()
    End Sub

    Private Sub MainCanvas_RegionMoved() Handles Me.RegionMoved
        RaiseEvent SelectedRegionMoved()
    End Sub
End Class
