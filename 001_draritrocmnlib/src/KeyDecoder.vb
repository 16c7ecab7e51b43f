''' <summary>
''' Checks a 10-character key and unpacks it into the properties inherited from KeyCommon. The first
''' character picks the alphabet rotation, characters 2 to 9 carry 40 bits at 5 bits each, and the
''' last character is a check character. BaseChar is set before anything else because every later
''' lookup goes through Elements. Bad input or any exception returns False, and properties set
''' before a failure keep their new values.
''' </summary>
Public Class KeyDecoder
    Inherits KeyCommon
    Public Sub New()

    End Sub

    Public Function DecordKey(ByVal key As String) As Boolean
        Dim s As String = ""
        Dim dest As Integer
        Try
            If IsNothing(key) Then Return False
            If key.Length <> 10 Then Return False
            If KeyString.IndexOf(key.Substring(0, 1)) = -1 Then Return False
            BaseChar = key.Substring(0, 1)
            For Each elem As Char In key.ToCharArray()
                If Elements.IndexOf(elem) = -1 Then Return False
            Next
            ' Each payload character's rotation index is multiplied by its position, 1 to 8, and
            ' summed. For example, all indexes 1 give 36, and 36 Mod 32 = 4, so the tenth
            ' character must be Elements(4).
            For index = 1 To 8
                Debug.WriteLine(index & "：" & Elements.IndexOf(key.Substring(index, 1)))
                dest = dest + (index * Elements.IndexOf(key.Substring(index, 1)))
            Next
            Debug.WriteLine(dest & "：" & (dest Mod 32))
            If Elements.Substring((dest Mod 32), 1) <> key.Substring(9, 1) Then Return False
            ' Bits 0 and 2, and bits 28 onward, are never read.
            For Each elem As Char In key.Substring(1, 8).ToCharArray()
                s = s & Convert10To2(Elements.IndexOf(elem), 5)
            Next

            ' アプリ・オプション
            App = Convert2To10(s.Substring(1, 1))
            Debug.WriteLine("App : " & App)
            Opt = Convert2To10(s.Substring(3, 2))
            Debug.WriteLine("Opt : " & Opt)
            ' 有効期限
            Dim _Year As Integer = Math.Floor(Convert2To10(s.Substring(5, 10)) / 12) + 2000
            Dim _Month As Integer = Convert2To10(s.Substring(5, 10)) Mod 12
            Dim _Day As Integer = Convert2To10(s.Substring(15, 5))
            If _Month = 0 Then
                _Month = 12
                _Year -= 1
            End If

            ' An impossible day, such as 0, makes the constructor throw, and the Catch turns that
            ' into a message box and False.
            LimitDate = New DateTime(_Year, _Month, _Day)
            Debug.WriteLine("LimitDate : " & LimitDate)
            ' The 3-bit code (0 to 7) indexes LimitDaysList, and the following 5 bits give a count
            ' of 0 to 31.
            LimitDays = Convert2To10(s.Substring(20, 3))
            Debug.WriteLine("LimitDays : " & LimitDays)
            Debug.WriteLine("LimitDays2 : " & LimitDays2)
            ' 使用回数
            LimitCount = Convert2To10(s.Substring(23, 5))
            Debug.WriteLine("LimitCount : " & LimitCount)

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

End Class
