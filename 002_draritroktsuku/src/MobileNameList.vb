' Wraps a `DataTable` of entries whose default view is sorted by `career`, then `maker`, then
' `name`.
Option Strict On
Public Class MobileNameList

#Region "プロパティ"
    Private _nameList As DataTable
    ''' <summary>
    ''' The supplied table must already contain those three columns for the sort to apply.
    ''' </summary>
    Public Sub New(ByVal nameList As DataTable)
        _nameList = nameList
        With _nameList
            .DefaultView.Sort = "career, maker, name"
        End With
    End Sub
    ''' <summary>
    ''' Builds an empty table with five columns.
    ''' </summary>
    Public Sub New()
        _nameList = New DataTable("nameList")
        With _nameList
            .Columns.Add("career")
            .Columns.Add("maker")
            .Columns.Add("name")
            .Columns.Add("height")
            .Columns.Add("width")
            .DefaultView.Sort = "career, maker, name"
        End With
    End Sub
    Public ReadOnly Property _table() As DataTable
        Get
            Return _nameList
        End Get
    End Property
#End Region

End Class
