Imports System.Windows.Forms

''' <summary>
''' Base for key handling: it holds the key alphabet, the 32-character rotation picked by BaseChar,
''' lookup lists for display, and the fields that a decoded key fills in.
''' </summary>
Public Class KeyCommon
    ''' <summary>
    ''' The alphabet has 35 characters, and each position is a possible BaseChar.
    ''' </summary>
    Private Const KEYSTR As String = "ABCDEFGHIJKLMN0123456789PQRSTUVWXYZ"
    ''' <summary>
    ''' The display entries follow the order of the LimitDays code, and LimitDays2 maps the same
    ''' indexes to day counts.
    ''' </summary>
    Private _LimitDaysList As String() = {"有効期限と同じ", "登録後  5日", "登録後 10日", "登録後 15日", "登録後 30日", "登録後 60日", "登録後 90日", "無期限"}
    Private _AppList As String() = {"証明写真をつくろう！", "トリミング de 顔写真！"}
    ''' <summary>
    ''' There is one option list per AppList entry, matched by index: the first app has three
    ''' options and the second has one.
    ''' </summary>
    Private _OptList As String()() = New String()() {New String() {"傾き補正機能", "印刷機能", "ダブルプリント機能"}, New String() {"傾き補正機能"}}
    Public Sub New()
        BaseChar = RandomBaseKey()
    End Sub
    Public Sub New(_BaseChar As Char)
        BaseChar = _BaseChar
    End Sub
    Public Property BaseChar As Char
    Public ReadOnly Property KeyString As String
        Get
            Return KEYSTR
        End Get
    End Property
    Public ReadOnly Property Elements As String
        Get
            ' The alphabet is written twice in the literal below, so a 32-character window
            ' starting at any of the 35 positions fits. With BaseChar "A" the window is the first
            ' 32 characters, and a BaseChar outside KEYSTR gives -1, which makes Substring throw.
            Dim intIndex As Integer = KEYSTR.IndexOf(BaseChar)
            Return "ABCDEFGHIJKLMN0123456789PQRSTUVWXYZABCDEFGHIJKLMN0123456789PQRSTUVWXYZ".Substring(intIndex, 32)
        End Get
    End Property
    Public ReadOnly Property LimitDaysList As String()
        Get
            Return _LimitDaysList
        End Get
    End Property
    Public ReadOnly Property AppList As String()
        Get
            Return _AppList
        End Get
    End Property

    Public ReadOnly Property OptList As String()()
        Get
            Return _OptList
        End Get
    End Property
    Public Function RandomBaseKey() As Char
        Dim rndInst As New Random
        Randomize()
        ' Next(35) returns 0 to 34, so every alphabet character can be drawn.
        Return KEYSTR.Substring(rndInst.Next(35), 1)

    End Function
    ''' <summary>
    ''' Left-pads the binary form with zeros: num 5 with length 5 gives "101", which becomes
    ''' "00101". A binary form longer than length throws.
    ''' </summary>
    Public Function Convert10To2(num As Integer, length As Integer) As String
        Dim _result As String = ""
        _result = Convert.ToString(num, 2)
        If _result.Length > length Then
            Throw New Exception("Convert10To2：変換後の文字数が指定した文字数を超えてしまいます。")
        End If
        Return New String("0"c, length - _result.Length) & _result
    End Function
    Public Function Convert2To10(ByVal str As String) As Integer
        Dim result As Integer = 0
        result = Convert.ToInt32(str, 2)
        Return result
    End Function

    Public Property App As Integer

    Public Property Opt As Integer

    Public Property LimitDate As Date
    Public Property LimitDays As Integer
    ''' <summary>
    ''' Turns the LimitDays code into a day count: 1 to 6 give 5 to 90 days, 7 (the last list entry)
    ''' gives -1, and 0 or any code out of range gives 0.
    ''' </summary>
    Public ReadOnly Property LimitDays2 As Integer
        Get
            Select Case LimitDays
                Case 0
                    Return 0
                Case 1
                    Return 5
                Case 2
                    Return 10
                Case 3
                    Return 15
                Case 4
                    Return 30
                Case 5
                    Return 60
                Case 6
                    Return 90
                Case 7
                    Return -1
                Case Else
                    Return 0
            End Select
        End Get
    End Property
    Public Property LimitCount As Integer
End Class
