''' <summary>
''' Orders ListView rows by one column's sub-item text, parsed as a string, integer, double or date.
''' The ListView calls Compare for pairs of rows, and Column, Order, Units and ColumnModes decide
''' how each pair is read. Setting Column to its current value reverses the order, so a header-click
''' handler can simply assign it each time.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer
    Public Enum ComparerMode
        [String]
        [Integer]
        [Double]
        DateTime
    End Enum

    Public Property Column As Integer
        Get
            Return _column
        End Get
        Set(value As Integer)
            ' Only Ascending and Descending swap; None is left unchanged.
            If _column = value Then
                If _order = SortOrder.Ascending Then
                    _order = SortOrder.Descending
                ElseIf _order = SortOrder.Descending Then
                    _order = SortOrder.Ascending
                End If
            End If
            _column = value
        End Set
    End Property
    Public Property Order As SortOrder
        Get
            Return _order
        End Get
        Set(value As SortOrder)
            _order = value
        End Set
    End Property
    Public Property Mode As ComparerMode
        Get
            Return _mode
        End Get
        Set(value As ComparerMode)
            _mode = value
        End Set
    End Property
    ''' <summary>
    ''' Optional per-column modes; when one exists for the sorted column, it overrides Mode.
    ''' </summary>
    Public WriteOnly Property ColumnModes As ComparerMode()
        Set(value As ComparerMode())
            _columnModes = value
        End Set
    End Property
    ''' <summary>
    ''' Text to strip from each cell before parsing, one entry per column. Compare indexes it by
    ''' Column, so it must be assigned with an entry for every sorted column.
    ''' </summary>
    Public WriteOnly Property Units As String()
        Set(value As String())
            _units = value
        End Set
    End Property

    Public Sub New()
        Me.New(0, SortOrder.Ascending, ComparerMode.String)
    End Sub
    Public Sub New(col As Integer, ord As SortOrder, cmod As ComparerMode)
        _column = col
        _order = ord
        _mode = cmod
    End Sub

    Private _column As Integer = 0
    Private _order As SortOrder = SortOrder.Ascending
    Private _mode As ComparerMode = ComparerMode.String
    Private _columnModes As ComparerMode()
    Private _units As String()

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        ' With no order, every pair compares equal.
        If _order = SortOrder.None Then Return 0

        Dim CompareResult As Integer = 0
        Dim ListViewItemX As ListViewItem = CType(x, ListViewItem)
        Dim ListViewItemY As ListViewItem = CType(y, ListViewItem)
        Dim StrX As String
        Dim StrY As String

        ' E.g. with unit "ms" for the column, "120ms" becomes "120" before parsing.
        If _units(_column).Length = 0 Then
            StrX = ListViewItemX.SubItems(_column).Text
            StrY = ListViewItemY.SubItems(_column).Text
        Else
            StrX = ListViewItemX.SubItems(_column).Text.Replace(_units(_column), "")
            StrY = ListViewItemY.SubItems(_column).Text.Replace(_units(_column), "")
        End If
        ' The per-column mode is written into _mode, so Mode afterwards reports the mode of the
        ' last column compared.
        If _columnModes IsNot Nothing AndAlso _columnModes.Length > _column Then
            _mode = _columnModes(_column)
        End If

        ' Text that fails to parse makes the pair compare equal rather than stopping the sort.
        Try
            Select Case _mode
                Case ComparerMode.String
                    CompareResult = String.Compare(StrX, StrY)
                Case ComparerMode.Integer
                    CompareResult = Integer.Parse(StrX).CompareTo(Integer.Parse(StrY))
                Case ComparerMode.Double
                    CompareResult = Double.Parse(StrX).CompareTo(Double.Parse(StrY))
                Case ComparerMode.DateTime
                    CompareResult = Date.Compare(Date.Parse(StrX), Date.Parse(StrY))
            End Select
        Catch ex As Exception
            CompareResult = 0
        End Try

        ' Descending simply negates the result, so ties stay 0.
        If _order = SortOrder.Descending Then
            CompareResult = -CompareResult
        End If
        Return CompareResult
    End Function
End Class
