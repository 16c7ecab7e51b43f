''' <summary>
''' Exception carrying only a message, with no inner exception.
''' </summary>
Public Class BusinessException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

End Class
