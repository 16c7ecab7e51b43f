''' <summary>
''' A named width and height pair in millimetres, defaulting to 40 by 30. Size is derived from Width
''' and Height and marked XmlIgnore, so only Name, Width and Height are serialized. ToString puts
''' height before width, so the default reads "新規サイズ (30mm×40mm)".
''' </summary>
Public Class SizeSetBase

    Public Sub New()

        Me.New("新規サイズ", New Size(40, 30))

    End Sub
    Public Sub New(ByVal NewName As String, ByVal NewSize As Size)

        Me.Name = NewName
        Me.Width = NewSize.Width
        Me.Height = NewSize.Height

    End Sub

    Protected ReadOnly Property NameString() As String
        Get
            Return Me.Name & " (" & Me.Height.ToString _
                & "mm×" & Me.Width.ToString & "mm)"
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Me.NameString
    End Function

    Public Property Name() As String
    Public Property Width() As Integer
    Public Property Height() As Integer
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property Size() As Size
        Get
            Return New Size(Me.Width, Me.Height)
        End Get
        Set(ByVal Value As Size)
            Me.Width = Value.Width
            Me.Height = Value.Height
        End Set
    End Property
End Class
