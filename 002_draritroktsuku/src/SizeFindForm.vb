' Lets the user pick one product from the shared phone-name table, narrowing the grid by carrier
' and maker. The form uses the same list object as MainForm, and the grid is bound to that table's
' DefaultView. Both list boxes call FilterChange, which rewrites DefaultView.RowFilter. Because
' that view belongs to the shared table, the last filter stays set after the form closes. The OK
' button only sets DialogResult once a grid row is selected.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data

Public Class SizeFindForm
    ''' <summary>
    ''' Taken from MainForm in the constructor, so the rows shown and filtered here are that form's
    ''' rows.
    ''' </summary>
    Private mobileNameList As MobileNameList
    ''' <summary>
    ''' Values currently chosen in the two list boxes, or empty when that list is unfiltered.
    ''' </summary>
    Private career, maker As String      '絞込条件
    Public Property Settings As Settings
    ''' <summary>
    ''' 一覧作成中フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private MakingFlag As Boolean = False

#Region " メソッド "
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mobileNameList = MainForm._mobileNameList

    End Sub
#End Region

#Region " イベント "
    '-----------------------------------
    ' イベント
    '-----------------------------------
    Private Sub SizeFindForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '--------------------------------------------------
        ' 初期設定
        '
        ' 戻り値：なし
        '--------------------------------------------------
        'フォームの初期設定
        Me.Text = MainForm.AppTitle & " - サイズ検索"

        Try
            '名前一覧作成
            MakeList()

            ' Binding to DefaultView means each later RowFilter change shows in the grid at once.
            ' Any error here or in MakeList is caught below and shown in a message box.
            DataGridView1.DataSource = mobileNameList._table.DefaultView
            ' Header indexes 0 to 4 assume the table's columns are ordered carrier, maker, product
            ' name, height, width.
            DataGridView1.Columns(0).HeaderText = "キャリア"
            DataGridView1.Columns(1).HeaderText = "メーカー"
            DataGridView1.Columns(2).HeaderText = "製品名"
            DataGridView1.Columns(3).HeaderText = "高さ"
            DataGridView1.Columns(4).HeaderText = "横幅"

            ' Height and width are right-aligned, like numbers.
            DataGridView1.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns.Item(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            'カラム幅設定
            DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, MainForm.AppTitle)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '--------------------------------------------------
        ' 名前／製品名選択して［OK］ボタンが押された
        '
        ' 戻り値：なし
        '--------------------------------------------------
        If DataGridView1.SelectedRows.Count < 1 Then
            MsgBox("製品名を選択してください。", MsgBoxStyle.Exclamation, MainForm.ProductName)
        Else
            'OKで終了
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub MakeList()
        '--------------------------------------------------
        ' キャリア，メーカー選択リストを作成
        '
        ' 戻り値：なし
        '--------------------------------------------------

        'キャリア一覧作成
        lsbCareer.Items.Clear()
        ' Each distinct carrier value is added once; IndexOf does a linear search of the items
        ' already added.
        For Each currentRow As DataRow In mobileNameList._table.Rows
            If lsbCareer.Items.IndexOf(currentRow("career").ToString) = -1 Then     '重複は追加しない
                lsbCareer.Items.Add(currentRow("career").ToString)
            End If
        Next
        lsbCareer.Sorted = True
        ' Adds the no-filter entry, which FilterChange treats as an empty condition.
        lsbCareer.Items.Insert(0, "(フィルタなし)")
        ' Setting the index raises SelectedIndexChanged, so FilterChange already runs while the
        ' lists are being built.
        lsbCareer.SelectedIndex = 0 'フィルタなし

        'メーカー一覧作成
        lsbMaker.Items.Clear()
        For Each currentRow As DataRow In mobileNameList._table.Rows
            If lsbMaker.Items.IndexOf(currentRow("maker").ToString) = -1 Then     '重複は追加しない
                lsbMaker.Items.Add(currentRow("maker").ToString)
            End If
        Next
        lsbMaker.Sorted = True
        lsbMaker.Items.Insert(0, "(フィルタなし)")
        lsbMaker.SelectedIndex = 0 'フィルタなし
    End Sub

    ''' <summary>
    ''' Builds a DataView filter expression from both list boxes. For example, carrier X and maker Y
    ''' give "Career = 'X' and Maker = 'Y'". Only a maker gives "Maker = 'Y'". With neither chosen,
    ''' the expression is empty and all rows show.
    ''' </summary>
    Private Sub FilterChange()
        '--------------------------------------------------
        ' キャリア，メーカー選択時、一覧をフィルタリング
        '
        ' 戻り値：なし
        '--------------------------------------------------
        Dim filterString As String = ""

        'フィルタ設定
        '　フィルタリング
        If lsbCareer.SelectedIndex <> -1 AndAlso lsbCareer.SelectedItem.ToString <> "(フィルタなし)" Then
            career = lsbCareer.SelectedItem.ToString
        Else
            career = ""
        End If
        If lsbMaker.SelectedIndex <> -1 AndAlso lsbMaker.SelectedItem.ToString <> "(フィルタなし)" Then
            maker = lsbMaker.SelectedItem.ToString
        Else
            maker = ""
        End If

        'フィルタリング
        If career <> "" Then
            ' Single quotes are doubled so a value such as O'Neil becomes 'O''Neil' inside the
            ' expression.
            filterString += "Career = '" & career.Replace("'", "''") & "'"
        End If
        If career <> "" AndAlso maker <> "" Then filterString += " and "
        If maker <> "" Then
            filterString += "Maker = '" & maker.Replace("'", "''") & "'"
        End If
        mobileNameList._table.DefaultView.RowFilter = filterString

        ' Count reflects the view after the new filter, so the label matches the rows in the grid.
        lblNameCount.Text = mobileNameList._table.DefaultView.Count.ToString & " 件ヒット"
    End Sub

    ''' <summary>
    ''' Any selection change in either list reapplies both conditions together.
    ''' </summary>
    Private Sub lsbCareer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbCareer.SelectedIndexChanged
        '--------------------------------------------------
        ' キャリア選択時
        '
        ' 戻り値：なし
        '--------------------------------------------------
        FilterChange()
    End Sub

    Private Sub lsbMaker_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbMaker.SelectedIndexChanged
        '--------------------------------------------------
        ' メーカー選択時
        '
        ' 戻り値：なし
        '--------------------------------------------------

        FilterChange()
    End Sub
#End Region

End Class
