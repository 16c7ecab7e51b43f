' Shows an exception's details to the user and offers links for contacting support. The caller
' sets Msg, Trace and InnerException before the form is shown. On load, those values are copied
' into the two text boxes. Both link targets are read from application settings when clicked.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class ExceptionForm

    Private _msg As String
    Private _trace As String
    Private _innerException As Exception

#Region "プロパティ"

    Public Property Msg() As String
        Get
            Return _msg
        End Get
        Set(ByVal value As String)
            _msg = value
        End Set
    End Property
    Public Property Trace() As String
        Get
            Return _trace
        End Get
        Set(ByVal value As String)
            _trace = value
        End Set
    End Property
    Public Property InnerException() As Exception
        Get
            Return _innerException
        End Get
        Set(ByVal value As Exception)
            _innerException = value
        End Set
    End Property
    Public ReadOnly Property InnerMsg() As String
        Get
            ' Without an inner exception this yields an empty string, so the trace text still
            ' builds and just shows an empty "InnerException:" entry.
            If Not IsNothing(InnerException) Then
                Return InnerException.Message
            Else
                Return ""
            End If
        End Get
    End Property

#End Region

    Private Sub ExceptionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.tbxMsg.Text = Msg
        Me.tbxTrace.Text = "Message: " & Msg & vbCrLf & vbCrLf _
                         & "InnerException: " & InnerMsg & vbCrLf & vbCrLf _
                         & "StackTrace: " & Trace
        Me.LinkLabel1.Text = My.Settings.SupportMail
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The "mailto:" prefix makes the shell open the default mail client addressed to the
        ' support mail setting.
        System.Diagnostics.Process.Start("mailto:" & My.Settings.SupportMail)
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start(My.Settings.SupportURL)
    End Sub
End Class
