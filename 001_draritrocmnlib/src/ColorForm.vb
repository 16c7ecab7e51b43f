''' <summary>
''' Shows a dialog that adds fixed red, green and blue offsets to a bitmap. The constructor keeps
''' the full-size source and shows a quarter-size copy in both picture boxes. Each track bar's
''' Scroll copies its value into the paired numeric box. That box's ValueChanged handler moves the
''' track bar back and re-filters the preview. GetImage applies the same offsets to the full-size
''' source.
''' </summary>
Public Class ColorForm
    Private _sourceImage As Bitmap
    Public ReadOnly Property GetImage As Bitmap
        Get
            ' A new full-resolution bitmap is filtered on every read, so callers should read this
            ' once and keep the result.
            Return FilterProcess(_sourceImage, nudRed.Value, nudGreen.Value, nudBlue.Value)
        End Get
    End Property
    Public Sub New(SourceImage As Bitmap)
        ' この呼び出しはデザイナーで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me._sourceImage = SourceImage
        Dim dstImg As Bitmap
        ' CInt rounds half to even, so a width of 10 gives 2.5, which becomes 2; a source narrower
        ' or shorter than 2 pixels gives a zero dimension, which the Bitmap constructor rejects.
        dstImg = New Bitmap(CInt(_sourceImage.Width / 4), CInt(_sourceImage.Height / 4))
        Dim g As Graphics = Graphics.FromImage(dstImg)

        ' 拡大・縮小して見やすくする
        g.DrawImage(Me._sourceImage, New RectangleF(0, 0, dstImg.Width, dstImg.Height))
        g.Dispose()
        Me.pbxAfter.Image = dstImg
        ' Both boxes start with the same unfiltered bitmap; filtering always makes a new bitmap
        ' for pbxAfter, so pbxBefore stays unfiltered.
        Me.pbxBefore.Image = dstImg
    End Sub
    Private Sub tkbRed_Scroll(sender As Object, e As EventArgs) Handles tkbRed.Scroll
        Me.nudRed.Value = Me.tkbRed.Value
    End Sub
    Private Sub nudRed_ValueChanged(sender As Object, e As EventArgs) Handles nudRed.ValueChanged
        Me.tkbRed.Value = Me.nudRed.Value
        ' Filtering always starts from pbxBefore, so offsets replace each other rather than adding
        ' up.
        Me.pbxAfter.Image = FilterProcess(CType(Me.pbxBefore.Image, Bitmap), Me.nudRed.Value, Me.nudGreen.Value, Me.nudBlue.Value)
    End Sub
    Private Sub tkbBlue_Scroll(sender As Object, e As EventArgs) Handles tkbBlue.Scroll
        Me.nudBlue.Value = Me.tkbBlue.Value
    End Sub
    Private Sub nudBlue_ValueChanged(sender As Object, e As EventArgs) Handles nudBlue.ValueChanged
        Me.tkbBlue.Value = Me.nudBlue.Value
        Me.pbxAfter.Image = FilterProcess(CType(Me.pbxBefore.Image, Bitmap), Me.nudRed.Value, Me.nudGreen.Value, Me.nudBlue.Value)
    End Sub
    Private Sub tkbGreen_Scroll(sender As Object, e As EventArgs) Handles tkbGreen.Scroll
        Me.nudGreen.Value = Me.tkbGreen.Value
    End Sub
    Private Sub nudGreen_ValueChanged(sender As Object, e As EventArgs) Handles nudGreen.ValueChanged
        Me.tkbGreen.Value = Me.nudGreen.Value
        Me.pbxAfter.Image = FilterProcess(CType(Me.pbxBefore.Image, Bitmap), Me.nudRed.Value, Me.nudGreen.Value, Me.nudBlue.Value)
    End Sub
    Private Function FilterProcess(image As Bitmap, red As Single, green As Single, blue As Single) As Bitmap
        'ビットマップの作成
        Dim img As Bitmap = New Bitmap(image.Width, image.Height)
        'ColorMatrixオブジェクトの作成
        Dim mx As Single()()
        mx = New Single()() _
                { _
                    New Single() {1, 0, 0, 0, 0}, _
                    New Single() {0, 1, 0, 0, 0}, _
                    New Single() {0, 0, 1, 0, 0}, _
                    New Single() {0, 0, 0, 1, 0}, _
                    New Single() {red / 255, green / 255, blue / 255, 0, 1} _
                }
        Dim cm As Imaging.ColorMatrix
        Dim ia As Imaging.ImageAttributes
        'ColorMatrixオブジェクトの作成
        cm = New Imaging.ColorMatrix(mx)
        'ImageAttributesオブジェクトの作成
        ia = New Imaging.ImageAttributes()
        'ColorMatrixを設定する
        ia.SetColorMatrix(cm, Imaging.ColorMatrixFlag.Default, Imaging.ColorAdjustType.Bitmap)
        'ImageAttributesを使用して描画
        Dim g As Graphics = Graphics.FromImage(img)
        g.DrawImage(image, New Rectangle(0, 0, img.Width, img.Height), _
            0, 0, image.Width, image.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        ia.Dispose()
        Return img
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' 初期状態に戻す
        Me.tkbRed.Value = 0
        ' Setting the numeric boxes raises ValueChanged only when a value actually changes, which
        ' redraws the preview with zero offsets.
        Me.nudRed.Value = 0
        Me.tkbGreen.Value = 0
        Me.nudGreen.Value = 0
        Me.tkbBlue.Value = 0
        Me.nudBlue.Value = 0
    End Sub
End Class
