''' <summary>
''' Holds a version's label, a numeric version value, a download location and a description, each
''' read and written through a property over its own field.
''' </summary>
Public Class Version
    Private _version As String
    Private _verNum As Integer
    Private _downloadURL As String
    Private _description As String

    ''' <summary>
    ''' The download location and the description stay Nothing.
    ''' </summary>
    Public Sub New(Version As String, VerNum As Integer)
        _version = Version
        _verNum = VerNum
    End Sub
    Public Sub New(Version As String, VerNum As Integer, DownloadURL As String, Description As String)
        _version = Version
        _verNum = VerNum
        _downloadURL = DownloadURL
        _description = Description
    End Sub
    ''' <summary>
    ''' Leaves the strings as Nothing and VerNum as 0.
    ''' </summary>
    Public Sub New()
        ' バージョン情報なし
    End Sub

    ''' <summary>
    ''' None of these setters validates its value: each stores it as given.
    ''' </summary>
    Public Property Version As String
        Get
            Return _version
        End Get
        Set(value As String)
            _version = value
        End Set
    End Property
    Public Property VerNum As Integer
        Get
            Return _verNum
        End Get
        Set(value As Integer)
            _verNum = value
        End Set
    End Property
    Public Property DownloadURL As String
        Get
            Return _downloadURL
        End Get
        Set(value As String)
            _downloadURL = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
        End Set
    End Property

End Class
