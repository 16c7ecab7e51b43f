''' <summary>
''' Wraps a ListView of named photo sizes, exposing the single selected row as a SizeSet and
''' forwarding selection changes to callers. LoadSizeSet rebuilds the rows from stored sizes, sorts
''' them, refreshes the edit button and context menu, and reselects a row by name. The add, edit and
''' delete handlers change storage and then call it. The sorter created in the constructor must
''' exist before LoadSizeSet runs or a column is clicked.
''' </summary>
Public Class SizeSelector
    Dim settings As New Settings
    ''' <summary>
    ''' 選択されているサイズを取得する
    ''' </summary>
    Public ReadOnly Property SelectedSizeSet As SizeSet
        Get
            ' Only a single selection yields a SizeSet; with none or several selected the property
            ' returns Nothing. Cells go in column order name, height, width and are turned into
            ' integers on the way to the constructor.
            If ListView1.SelectedItems.Count = 1 Then
                Return New SizeSet(ListView1.SelectedItems(0).SubItems(0).Text, ListView1.SelectedItems(0).SubItems(1).Text, ListView1.SelectedItems(0).SubItems(2).Text)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' 選択中のサイズのインデックスを取得する
    ''' </summary>
    Public ReadOnly Property SelectedIndex As Integer
        Get
            If ListView1.SelectedItems.Count = 1 Then
                Return ListView1.SelectedItems(0).Index
            Else
                Return -1
            End If
        End Get
    End Property
    ''' <summary>
    ''' ListView の項目ソートに使うための IComparer
    ''' </summary>
    Private listViewItemSorter As ListViewItemComparer

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        listViewItemSorter = New ListViewItemComparer()
        ' There is one mode per column, matching the name, height and width cells that LoadSizeSet
        ' adds. The two size columns therefore compare as numbers, so 800 sorts before 1200 rather
        ' than after it as text would.
        listViewItemSorter.ColumnModes = New ListViewItemComparer.ComparerMode() {ListViewItemComparer.ComparerMode.String, ListViewItemComparer.ComparerMode.Integer, ListViewItemComparer.ComparerMode.Integer}
        ListView1.ListViewItemSorter = listViewItemSorter
    End Sub

    ''' <summary>
    ''' 項目クリック時の処理
    ''' </summary>
    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Set the sort column to the new column.
        listViewItemSorter.Column = e.Column
        ' Perform the sort with these new sort options.
        ListView1.Sort()
    End Sub
    ''' <summary>
    ''' サイズ追加時の処理
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim f As New SizeAddForm()
        f.ShowDialog()
        ' The list is reloaded, and the name typed in the dialog is reselected however the dialog
        ' was closed. If no row has that name, nothing is selected.
        LoadSizeSet(f.txtName.Text)
        f.Dispose()

    End Sub
    ''' <summary>
    ''' サイズ編集時の処理
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim f As New SizeEditForm()
        ' btnEdit is enabled only while exactly one row is selected (see SetContextMenu), so
        ' SelectedSizeSet is expected to be non-Nothing here.
        f.txtName.Text = SelectedSizeSet.Name
        f.nudHeight.Value = SelectedSizeSet.Height
        f.nudWidth.Value = SelectedSizeSet.Width
        f.ShowDialog()
        LoadSizeSet(f.txtName.Text)
        f.Dispose()
    End Sub
    ''' <summary>
    ''' サイズの一覧を表示する。
    ''' </summary>
    Public Sub LoadSizeSet(Optional Name As String = "")
        ' Storage is read afresh on each call, so the list shows what the add, edit and delete
        ' paths saved.
        Dim scl As SizeSetCollection = CommonMethods.LoadPhotoSize

        ListView1.Items.Clear()

        For Each sz As SizeSet In scl.Items.ToArray
            ListView1.Items.Add(New ListViewItem(New String() {sz.Name, sz.Height, sz.Width}))
        Next

        ' 初公開時のソート順
        '名称昇順
        listViewItemSorter.Column = 0
        ' Order is set before each pass so the list always opens ascending, even after column
        ' clicks. The height pass runs last, so its ordering decides the rows shown.
        listViewItemSorter.Order = SortOrder.Ascending
        ListView1.Sort()
        'ピクセル数昇順 - 幅
        listViewItemSorter.Column = 2
        listViewItemSorter.Order = SortOrder.Ascending
        ListView1.Sort()
        'ピクセル数昇順 - 高さ
        listViewItemSorter.Column = 1
        listViewItemSorter.Order = SortOrder.Ascending
        ListView1.Sort()

        ' Items.Clear drops the selection, so the button and menu state must be refreshed to match
        ' the rebuilt list.
        SetContextMenu()

        ' Only a row whose name is the whole given text is selected. This form of the search
        ' throws on an empty list, where the short form gave Nothing.
        If ListView1.Items.Count > 0 AndAlso Not IsNothing(ListView1.FindItemWithText(Name, False, 0, False)) Then
            SelectSize(ListView1.FindItemWithText(Name, False, 0, False).Index)
        End If
    End Sub
    ''' <summary>
    ''' 指定されたインデックスのサイズを選択する。
    ''' </summary>
    ''' <param name="idx">選択するサイズのインデックス</param>
    Private Sub SelectSize(idx As Integer)
        If ListView1.Items.Count = 0 Then
            ' 存在しないアイテムは選択できない
        Else
            ' An index past the end is clamped to the last row: idx 5 in a 5-row list selects row
            ' 4.
            If ListView1.Items.Count <= idx Then
                ' アイテムが存在しない場合
                idx = ListView1.Items.Count - 1
            End If
            ListView1.Items(idx).Selected = True
            ListView1.Items(idx).Focused = True
            ListView1.EnsureVisible(idx)
        End If
    End Sub
    ''' <summary>
    ''' サイズ削除時の処理
    ''' </summary>
    Private Sub 削除DToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 削除DToolStripMenuItem.Click
        If Not IsNothing(SelectedSizeSet) Then
            If MessageBox.Show("「" & SelectedSizeSet.Name & "」を削除してもよろしいですか？", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                ' The index is kept because LoadSizeSet clears the rows and their selection.
                ' Afterwards the row now at that position is selected, or the last row if the
                ' deleted one was last.
                Dim tmpIndex As Integer = SelectedIndex
                ' Removal is by name on the stored collection, not on the ListView, which is then
                ' rebuilt from what was saved.
                Dim sc As SizeSetCollection = CommonMethods.LoadPhotoSize()
                sc.RemoveName(SelectedSizeSet.Name)
                CommonMethods.SavePhotoSize(sc)
                LoadSizeSet()
                SelectSize(tmpIndex)
            End If
        End If
    End Sub

    Private Sub 編集ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 編集ToolStripMenuItem.Click
        btnEdit.PerformClick()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        btnAdd.PerformClick()
    End Sub

    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        If ListView1.SelectedItems.Count = 1 Then
            btnEdit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 項目選択が変わったときのイベント
    ''' </summary>
    Public Event ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs)

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        SetContextMenu()
        RaiseEvent ItemSelectionChanged(sender, e)
    End Sub

    Private Sub SetContextMenu()
        ' One selected row gets ContextMenuStrip1 and an enabled edit button; no row or several
        ' rows get ContextMenuStrip2.
        If ListView1.SelectedItems.Count = 1 Then
            btnEdit.Enabled = True
            ListView1.ContextMenuStrip = ContextMenuStrip1
        Else
            btnEdit.Enabled = False
            ListView1.ContextMenuStrip = ContextMenuStrip2
        End If
    End Sub
End Class

Public Class SizeSet
    Inherits cmnlib.SizeSetBase
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Height comes before width in the parameters, but Size takes width first, so the two are
    ''' swapped when the Size is built.
    ''' </summary>
    Public Sub New(ByVal NewName As String, ByVal NewHeight As Integer, ByVal NewWidth As Integer)
        MyBase.New(NewName, New Size(NewWidth, NewHeight))
    End Sub
End Class

Public Class SizeSetCollection
    Inherits cmnlib.SizeSetCollectionBase
    Public Sub New()
        MyBase.New()
    End Sub
End Class
