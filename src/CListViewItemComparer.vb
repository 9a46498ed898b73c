' Orders ListView rows by the text of one subitem column, compared as strings, integers or dates,
' then reversed or flattened according to the sort order. A caller sets Column on each header
' click. Setting the same column again flips between ascending and descending, so repeated clicks
' toggle the direction. An optional per-column mode array overrides Mode at every Compare call
' when it has an entry for the current column, and that choice is written back into _mode.
Option Strict Off
Option Explicit On
Public Class CListViewItemComparer
	Implements System.Collections.IComparer

	'比較したい列番号
	Private _column As Integer
	'昇順か降順か調べる
	Private _order As System.Windows.Forms.SortOrder
	'比較の種類
	Public Enum ComparerMode
		[String]
		[Integer]
		DateTime
	End Enum
	''"ComparerMode"列挙体の指定を保持し、取得する
	Private _mode As ComparerMode
	''各列ごとの比較方法を保持しておく配列
	Private _columnModes() As ComparerMode


	''"_column"フィールドへの取得、設定を行う
	' 昇順、降順の指定も同時に行う
	Public Property Column() As Integer
		Set(ByVal Value As Integer)
			' Only a repeat of the current column toggles the order; an order of None stays None.
			' A new column keeps whatever order was already set.
			If _column = Value Then
				'今までと同じ列番号の時は、
				'昇順、降順を入れ替える
				If _order = System.Windows.Forms.SortOrder.Ascending Then
					_order = System.Windows.Forms.SortOrder.Descending
				Else
					If _order = System.Windows.Forms.SortOrder.Descending Then
						_order = System.Windows.Forms.SortOrder.Ascending
					End If
				End If
			End If
			_column = Value
		End Set
		Get
			Return _column
		End Get
	End Property

	''"_order"フィールドへの取得、設定を行う
	Public Property Order() As System.Windows.Forms.SortOrder
		Get
			Return _order
		End Get
		Set(ByVal Value As System.Windows.Forms.SortOrder)
			_order = Value
		End Set
	End Property

	''"_mode"フィールドへの取得、設定を行う
	Public Property Mode() As ComparerMode
		Get
			Return _mode
		End Get
		Set(ByVal Value As ComparerMode)
			_mode = Value
		End Set
	End Property

	''"_columnModes"フィールドへの設定を行う
	Public WriteOnly Property ColumnModes() As ComparerMode()
		Set(ByVal Value As ComparerMode())
			' The array is indexed by column number, so entry 2 governs sorts on SubItems(2); it
			' is kept by reference, not copied.
			_columnModes = Value
		End Set
	End Property


	''コンストラクタ
	Public Sub New(ByVal col As Integer, ByVal ord As System.Windows.Forms.SortOrder, ByVal cmod As ComparerMode)
		_column = col
		_order = ord
		_mode = cmod
	End Sub
	''コンストラクタ
	Public Sub New()
		_column = 0
		_order = System.Windows.Forms.SortOrder.Ascending
		_mode = ComparerMode.String
	End Sub


	''' <summary>
	''' Both arguments must be ListViewItems with a subitem at index _column, otherwise the cast or
	''' the SubItems lookup throws.
	''' </summary>
	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
		'比較する2つのListViewItemを取得する
		Dim itemx As System.Windows.Forms.ListViewItem = CType(x, System.Windows.Forms.ListViewItem)
		Dim itemy As System.Windows.Forms.ListViewItem = CType(y, System.Windows.Forms.ListViewItem)
		Dim result As Integer

		'比較する
		result = 0
		' An array that is Nothing or too short for the column keeps the last _mode, so Mode
		' afterwards reports the mode of the last column compared.
		If Not _columnModes Is Nothing AndAlso _columnModes.Length > _column Then
			'列ごとの比較方法の設定がある時
			_mode = _columnModes(_column)
		End If
		Select Case _mode
			Case ComparerMode.String
				'文字列として比較する
				result = System.String.Compare(itemx.SubItems(_column).Text, itemy.SubItems(_column).Text)
			Case ComparerMode.Integer
				'数値として比較する
				result = Integer.Parse(itemx.SubItems(_column).Text) - Integer.Parse(itemy.SubItems(_column).Text)
			Case ComparerMode.DateTime
				'日付として比較する
				result = Date.Compare(Date.Parse(itemx.SubItems(_column).Text), Date.Parse(itemy.SubItems(_column).Text))
		End Select

		' Descending turns 5 into -5; None makes every pair compare equal, leaving order to the
		' sort algorithm.
		If _order = System.Windows.Forms.SortOrder.Descending Then
			'降順なので、比較結果に-1を掛ける
			result = -result
		ElseIf _order = System.Windows.Forms.SortOrder.None Then
			'比較しない
			result = 0
		End If

		Return result

	End Function
End Class
