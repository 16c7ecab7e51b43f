''' <summary>
''' Holds size sets in an untyped ArrayList, serialized as SizeSetBase items. IndexOf returns the
''' position of the first set whose name matches, or -1 if none does. RemoveName removes only the
''' first match and leaves the loop at once, so the list never changes while it is still being
''' enumerated.
''' </summary>
Public Class SizeSetCollectionBase
    <System.Xml.Serialization.XmlArrayItem(GetType(SizeSetBase))> _
    Public Items As System.Collections.ArrayList

    Public Sub New()
        Me.Items = New System.Collections.ArrayList()
    End Sub

    Public Sub Add(ByVal SizeSet As SizeSetBase)
        Me.Items.Add(SizeSet)
    End Sub
    Public Sub Remove(ByVal SizeSet As SizeSetBase)
        Me.Items.Remove(SizeSet)
    End Sub
    Public Function IndexOf(ByVal Name As String) As Integer
        Dim idx As Integer = 0
        For Each sizeset As SizeSetBase In Me.Items
            If sizeset.Name = Name Then
                Return idx
            Else
                idx += 1
            End If
        Next
        Return -1
    End Function
    Public Sub RemoveName(ByVal Name As String)
        For Each sizeset As SizeSetBase In Me.Items
            If sizeset.Name = Name Then
                Me.Remove(sizeset)
                Exit For
            End If
        Next
    End Sub
End Class
