''' <summary>
''' Lets the user adjust a bitmap's brightness and contrast, previewing on a quarter-size copy. Each
''' trackbar and its numeric box mirror each other, and any numeric change redraws the preview
''' through FilterProcess. GetImage runs the same filter on the full source with the current values
''' each time it is read.
''' </summary>
Public Class BrightenForm
    Private _sourceImage As Drawing.Bitmap
    Public ReadOnly Property GetImage As Drawing.Bitmap
        Get
            Return FilterProcess(_sourceImage, nudBright.Value, nudContrast.Value)
        End Get
    End Property
    Public Sub New(ByVal SourceImage As Drawing.Bitmap)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _sourceImage = SourceImage

        ' The preview is a quarter of each dimension so the filter touches fewer pixels; for
        ' example, 800x600 becomes 200x150.
        Dim bmp As New Drawing.Bitmap(_sourceImage.Width \ 4, _sourceImage.Height \ 4)
        With Drawing.Graphics.FromImage(bmp)
            .DrawImage(_sourceImage, New Drawing.RectangleF(0, 0, bmp.Width, bmp.Height))
            .Dispose()
        End With

        pbxAfter.Image = bmp
        ' pbxBefore keeps the unfiltered copy as the fixed input, so changes never stack on
        ' earlier results.
        pbxBefore.Image = bmp

    End Sub
    Private Sub tkbBright_Scroll(sender As Object, e As EventArgs) Handles tkbBright.Scroll
        ' Scroll fires only on user moves, so the write-back in nudBright_ValueChanged doesn't
        ' loop.
        nudBright.Value = tkbBright.Value
    End Sub

    Private Sub nudBright_ValueChanged(sender As Object, e As EventArgs) Handles nudBright.ValueChanged
        tkbBright.Value = nudBright.Value
        pbxAfter.Image = FilterProcess(pbxBefore.Image, nudBright.Value, nudContrast.Value)
    End Sub

    Private Sub tkbContrast_Scroll(sender As Object, e As EventArgs) Handles tkbContrast.Scroll
        nudContrast.Value = tkbContrast.Value
    End Sub

    Private Sub nudContrast_ValueChanged(sender As Object, e As EventArgs) Handles nudContrast.ValueChanged
        tkbContrast.Value = nudContrast.Value
        pbxAfter.Image = FilterProcess(pbxBefore.Image, nudBright.Value, nudContrast.Value)
    End Sub

    Private Function FilterProcess(ByVal image As Drawing.Bitmap, ByVal bright As Single, ByVal contrast As Single) As Drawing.Bitmap

        Dim bmp As New Drawing.Bitmap(image.Width, image.Height)

        ' GDI+ colour components run 0 to 1, and the last row adds an offset. With contrast 255
        ' and bright 0, RGB is scaled by 2 and shifted by about -0.249.
        Dim mtx As New Drawing.Imaging.ColorMatrix(New Single()() _
            {New Single() {contrast / 255 + 1, 0, 0, 0, 0}, _
            New Single() {0, contrast / 255 + 1, 0, 0, 0}, _
            New Single() {0, 0, contrast / 255 + 1, 0, 0}, _
            New Single() {0, 0, 0, 1, 0}, _
            New Single() {bright / 255 - contrast / 1024, bright / 255 - contrast / 1024, bright / 255 - contrast / 1024, 0, 1}})

        Dim ia As New Drawing.Imaging.ImageAttributes()
        ia.SetColorMatrix(mtx, Drawing.Imaging.ColorMatrixFlag.Default, Drawing.Imaging.ColorAdjustType.Bitmap)

        With Drawing.Graphics.FromImage(bmp)

            ' The source rectangle covers the whole image in pixels, so only colours change, not
            ' size.
            .DrawImage(image, New Drawing.Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, image.Width, image.Height, Drawing.GraphicsUnit.Pixel, ia)
            .Dispose()
        End With
        ia.Dispose()
        Return bmp
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Each numeric assignment redraws the preview.
        tkbBright.Value = 0
        nudBright.Value = 0
        tkbContrast.Value = 0
        nudContrast.Value = 0

    End Sub
End Class
