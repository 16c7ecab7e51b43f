''' <summary>
''' Keeps the chosen size set and derives its size and width-to-height ratio on each read, so
''' replacing PhotoSizeSet changes both at once. The ratio uses floating division: 40 by 30 gives
''' about 1.333, and a zero height gives infinity or NaN rather than an error.
''' </summary>
Public Class SettingsBase
    Protected _photoSizeSet As SizeSetBase
    Public Sub New(ByVal PhotoSizeSet As SizeSetBase)
        _photoSizeSet = PhotoSizeSet
    End Sub
    Public Property PhotoSizeSet() As SizeSetBase
        Get
            Return _photoSizeSet
        End Get
        Set(ByVal Value As SizeSetBase)
            _photoSizeSet = Value
        End Set
    End Property
    Public ReadOnly Property PhotoSize() As System.Drawing.Size
        Get
            Return _photoSizeSet.Size
        End Get
    End Property
    Public ReadOnly Property PhotoRatio() As Single
        Get
            Return Me.PhotoSize.Width / Me.PhotoSize.Height
        End Get
    End Property
End Class
