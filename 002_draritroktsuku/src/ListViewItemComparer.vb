''' <summary>
''' ListViewの項目を列の値で並べ替える
''' </summary>
''' <remarks></remarks>
Public Class ListViewItemComparer    'ListViewをClick時の並び変え
	Implements IComparer

	''' <summary>
	''' Index into each item's SubItems; index 0 is the item's own text.
	''' </summary>
	Private _column As Integer
	Private _order As SortOrder
	Private _mode As ComparerMode
	''' <summary>
	''' Optional per-column modes. When set and long enough, Compare copies the entry for the
	''' current column into _mode.
	''' </summary>
	Private _columnModes As ComparerMode()

	''' <summary>
	''' ComparerMode
	''' </summary>
	''' <remarks></remarks>
	Public Enum ComparerMode
		[String]
		[Integer]
		DateTime
	End Enum

	Public Property Column() As Integer
		Get
			Return _column
		End Get
		Set(ByVal Value As Integer)
			' Setting the same column again swaps Ascending and Descending, so repeated clicks on
			' one header toggle the direction. A different column keeps the current order, and
			' None stays None.
			If _column = Value Then
				If _order = SortOrder.Ascending Then
					_order = SortOrder.Descending
				ElseIf _order = SortOrder.Descending Then
					_order = SortOrder.Ascending
				End If
			End If
			_column = Value
		End Set
	End Property

	Public Property Order() As SortOrder
		Get
			Return _order
		End Get
		Set(ByVal Value As SortOrder)
			_order = Value
		End Set
	End Property

	Public Property Mode() As ComparerMode
		Get
			Return _mode
		End Get
		Set(ByVal Value As ComparerMode)
			_mode = Value
		End Set
	End Property

	Public WriteOnly Property ColumnModes() As ComparerMode()
		Set(ByVal Value As ComparerMode())
			_columnModes = Value
		End Set
	End Property

	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <param name="col">列</param>
	''' <param name="ord">順番</param>
	''' <param name="cmod">並び換えルール</param>
	''' <remarks></remarks>
	Public Sub New(ByVal col As Integer, ByVal ord As SortOrder, ByVal cmod As ComparerMode)
		_column = col
		_order = ord
		_mode = cmod
	End Sub

	''' <summary>
	''' 並び替え
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		_column = 0
		_order = SortOrder.Ascending
		_mode = ComparerMode.String
	End Sub

	''' <summary>
	''' 比較
	''' </summary>
	''' <param name="x">比較アイテム1</param>
	''' <param name="y">比較アイテム2</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
		' With None, every pair compares equal and no ordering is imposed.
		If _order = SortOrder.None Then
			Return 0
		End If

		Dim compareResult As Integer = 0
		Dim itemX As ListViewItem = CType(x, ListViewItem)
		Dim itemY As ListViewItem = CType(y, ListViewItem)

		' If _columnModes has no entry for _column, the last _mode stays in effect, whether it
		' came from the constructor, Mode or an earlier Compare call.
		If Not _columnModes Is Nothing AndAlso _columnModes.Length > _column Then
			_mode = _columnModes(_column)
		End If

		Select Case _mode
			Case ComparerMode.String
				compareResult = [String].Compare(itemX.SubItems(_column).Text, _
				 itemY.SubItems(_column).Text)
			' Integer and DateTime modes parse the cell text on every comparison, so those cells
			' must hold parseable values. For example, "9" sorts before "10" here, while String
			' mode would put "10" first.
			Case ComparerMode.Integer
				Dim intX As Integer = Int32.Parse(itemX.SubItems(_column).Text)

				compareResult = intX.CompareTo( _
				 Int32.Parse(itemY.SubItems(_column).Text))
			Case ComparerMode.DateTime
				compareResult = DateTime.Compare( _
				 DateTime.Parse(itemX.SubItems(_column).Text), _
				 DateTime.Parse(itemY.SubItems(_column).Text))
		End Select

		' Negating the result, for example -1 to 1, reverses the order without changing the
		' comparison itself.
		If _order = SortOrder.Descending Then
			compareResult = -compareResult
		End If

		Return compareResult

	End Function
End Class
