' Stand-in for DevExpress WinForms (DevExpress.XtraPivotGrid), which no registry here serves. It does
' the pivot's work from a DataTable, with only the members that src/ uses: the layout and its sums,
' the cell text and colour events while painting, the focus by mouse, the hit test and the
' drill-down of the focused cell.
Imports DevExpress.Utils

Namespace DevExpress.XtraPivotGrid

    Public Enum PivotArea
        RowArea
        ColumnArea
        FilterArea
        DataArea
    End Enum

    Public Enum PivotGridHitTest
        None
        Value
    End Enum

    Public Class CellFormatInfo
        Public Property FormatString As String
        Public Property FormatType As FormatType
    End Class

    Public Class PivotGridField
        Friend Owner As PivotGridControl
        Private mArea As PivotArea = PivotArea.FilterArea
        Private mVisible As Boolean = True

        Public Property Name As String
        Public Property FieldName As String
        Public Property Caption As String
        Public Property AreaIndex As Integer
        Public ReadOnly Property CellFormat As New CellFormatInfo

        Public Property Area As PivotArea
            Get
                Return mArea
            End Get
            Set(value As PivotArea)
                mArea = value
                Owner?.LayoutChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Owner?.LayoutChanged()
            End Set
        End Property
    End Class

    Public Class PivotGridFieldCollection
        Inherits Collections.ObjectModel.Collection(Of PivotGridField)

        Private ReadOnly mOwner As PivotGridControl

        Friend Sub New(owner As PivotGridControl)
            mOwner = owner
        End Sub

        Public Sub AddRange(fields As PivotGridField())
            For Each field As PivotGridField In fields
                Add(field)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As PivotGridField)
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            mOwner.LayoutChanged()
        End Sub
    End Class

    ''' <summary>
    ''' These options are stored without effect here, while DevExpress uses them when the pivot
    ''' serves as a chart's DataSource.
    ''' </summary>
    Public Class ChartDataSourceOptions
        Public Property ProvideDataByColumns As Boolean
        Public Property SelectionOnly As Boolean
    End Class

    ''' <summary>
    ''' These options are stored without effect, as are the selection and print options. The stub
    ''' draws no field headers to drag, filter or customize, and it focuses one cell at a time.
    ''' </summary>
    Public Class CustomizationOptions
        Public Property AllowCustomizationForm As Boolean = True
        Public Property AllowEdit As Boolean = True
        Public Property AllowDrag As Boolean = True
        Public Property AllowDragInCustomizationForm As Boolean = True
        Public Property AllowFilter As Boolean = True
    End Class

    Public Class SelectionOptions
        Public Property MultiSelect As Boolean = True
        Public Property MaxHeight As Integer
    End Class

    Public Class PrintOptions
        Public Property PrintColumnHeaders As DefaultBoolean
        Public Property PrintDataHeaders As DefaultBoolean
        Public Property PrintFilterHeaders As DefaultBoolean
        Public Property PrintHorzLines As DefaultBoolean
        Public Property PrintRowHeaders As DefaultBoolean
    End Class

    ''' <summary>
    ''' The pivot of a table: rows are the distinct values of the visible row fields, columns those of
    ''' the column fields, each repeated for every data field, and a cell sums its data field over the
    ''' source rows of its row and column (Nothing where none match).
    ''' </summary>
    Friend Class PivotLayout
        Private Const Separator As Char = ChrW(31)
        Private ReadOnly mTable As DataTable
        Private ReadOnly mGroups As New Dictionary(Of String, List(Of DataRow))
        Public ReadOnly Fields As List(Of PivotGridField)
        Public ReadOnly RowFields, ColumnFields, DataFields As List(Of PivotGridField)
        Public ReadOnly RowKeys, ColumnKeys As List(Of Object())
        Public ReadOnly Values As Object(,)

        ''' <summary>
        ''' Only the value cells are built here. The DevExpress pivot also shows row and column
        ''' grand totals and subtotals by default, which this layout never adds.
        ''' </summary>
        Public Sub New(table As DataTable, allFields As IEnumerable(Of PivotGridField))
            mTable = table
            Fields = allFields.Where(Function(f) table IsNot Nothing AndAlso table.Columns.Contains(f.FieldName)).ToList()
            RowFields = InArea(PivotArea.RowArea)
            ColumnFields = InArea(PivotArea.ColumnArea)
            DataFields = InArea(PivotArea.DataArea)
            Dim rows As IEnumerable(Of DataRow) = If(table Is Nothing, New DataRow() {}, table.Rows.Cast(Of DataRow)())
            RowKeys = DistinctKeys(rows, RowFields)
            ColumnKeys = DistinctKeys(rows, ColumnFields)
            For Each row As DataRow In rows
                Dim key As String = GroupKey(KeyOf(row, RowFields), KeyOf(row, ColumnFields))
                If Not mGroups.ContainsKey(key) Then mGroups(key) = New List(Of DataRow)
                mGroups(key).Add(row)
            Next
            Values = New Object(RowKeys.Count - 1, ColumnCount - 1) {}
            For r As Integer = 0 To RowKeys.Count - 1
                For c As Integer = 0 To ColumnCount - 1
                    Values(r, c) = Sum(RowsOf(r, c), DataField(c).FieldName)
                Next
            Next
        End Sub

        Public ReadOnly Property ColumnCount As Integer
            Get
                Return ColumnKeys.Count * DataFields.Count
            End Get
        End Property

        ''' <summary>Grid cells left of the first column of values: one per row field, at least one.</summary>
        Public ReadOnly Property HeaderColumns As Integer
            Get
                Return Math.Max(1, RowFields.Count)
            End Get
        End Property

        ''' <summary>Grid cells above the first row of values: one per column field, and the data field captions.</summary>
        Public ReadOnly Property HeaderRows As Integer
            Get
                Return ColumnFields.Count + 1
            End Get
        End Property

        Public Function DataField(column As Integer) As PivotGridField
            Return DataFields(column Mod DataFields.Count)
        End Function

        Public Function Contains(row As Integer, column As Integer) As Boolean
            Return row >= 0 AndAlso row < RowKeys.Count AndAlso column >= 0 AndAlso column < ColumnCount
        End Function

        Public Function RowsOf(row As Integer, column As Integer) As List(Of DataRow)
            Dim rows As List(Of DataRow) = Nothing
            If Contains(row, column) Then
                mGroups.TryGetValue(GroupKey(RowKeys(row), ColumnKeys(column \ DataFields.Count)), rows)
            End If
            Return If(rows, New List(Of DataRow))
        End Function

        ''' <summary>The source rows of a cell, with one column for each field name the table holds.</summary>
        Public Function DrillDown(row As Integer, column As Integer) As PivotDrillDownDataSource
            Dim result As New DataTable()
            For Each name As String In Fields.Select(Function(f) f.FieldName).Distinct()
                result.Columns.Add(name, mTable.Columns(name).DataType)
            Next
            For Each source As DataRow In RowsOf(row, column)
                result.Rows.Add(result.Columns.Cast(Of DataColumn)().Select(Function(dc) source(dc.ColumnName)).ToArray())
            Next
            Return New PivotDrillDownDataSource(result)
        End Function

        Private Function InArea(area As PivotArea) As List(Of PivotGridField)
            Return Fields.Where(Function(f) f.Visible AndAlso f.Area = area).OrderBy(Function(f) f.AreaIndex).ToList()
        End Function

        Private Shared Function KeyOf(row As DataRow, fields As List(Of PivotGridField)) As Object()
            Return fields.Select(Function(f) row(f.FieldName)).ToArray()
        End Function

        Private Shared Function KeyText(key As Object()) As String
            Return String.Join(Separator, key.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
        End Function

        Private Shared Function GroupKey(rowKey As Object(), columnKey As Object()) As String
            Return KeyText(rowKey) & Separator & Separator & KeyText(columnKey)
        End Function

        Private Shared Function DistinctKeys(rows As IEnumerable(Of DataRow), fields As List(Of PivotGridField)) As List(Of Object())
            Dim keys As IOrderedEnumerable(Of Object()) = rows.Select(Function(r) KeyOf(r, fields)).GroupBy(Function(k) KeyText(k)).Select(Function(g) g.First()).OrderBy(Function(k) 0)
            For i As Integer = 0 To fields.Count - 1
                Dim index As Integer = i
                keys = keys.ThenBy(Function(k) If(IsDBNull(k(index)), Nothing, k(index)))
            Next
            Return keys.ToList()
        End Function

        Private Shared Function Sum(rows As List(Of DataRow), fieldName As String) As Object
            Dim total As Decimal? = Nothing
            For Each row As DataRow In rows
                If Not IsDBNull(row(fieldName)) Then total = total.GetValueOrDefault() + CDec(row(fieldName))
            Next
            Return total
        End Function
    End Class

    ''' <summary>The source rows behind a cell.</summary>
    Public Class PivotDrillDownDataSource
        Implements ITypedList

        Private ReadOnly mRows As DataTable

        Friend Sub New(rows As DataTable)
            mRows = rows
        End Sub

        Public ReadOnly Property RowCount As Integer
            Get
                Return mRows.Rows.Count
            End Get
        End Property

        Public Function GetValue(rowIndex As Integer, fieldName As String) As Object
            Return mRows.Rows(rowIndex)(fieldName)
        End Function

        Public Function GetItemProperties(listAccessors As PropertyDescriptor()) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Return CType(mRows.DefaultView, ITypedList).GetItemProperties(listAccessors)
        End Function

        Public Function GetListName(listAccessors As PropertyDescriptor()) As String Implements ITypedList.GetListName
            Return String.Empty
        End Function
    End Class

    Public Class PivotCellEventArgs
        Inherits EventArgs

        Private ReadOnly mLayout As PivotLayout
        Private ReadOnly mRow, mColumn As Integer

        Friend Sub New(layout As PivotLayout, row As Integer, column As Integer)
            mLayout = layout
            mRow = row
            mColumn = column
        End Sub

        Public ReadOnly Property DataField As PivotGridField
            Get
                Return If(mLayout.Contains(mRow, mColumn), mLayout.DataField(mColumn), Nothing)
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return If(mLayout.Contains(mRow, mColumn), mLayout.Values(mRow, mColumn), Nothing)
            End Get
        End Property

        Public Function CreateDrillDownDataSource() As PivotDrillDownDataSource
            Return mLayout.DrillDown(mRow, mColumn)
        End Function
    End Class

    Public Class PivotCellDisplayTextEventArgs
        Inherits PivotCellEventArgs

        Public Property DisplayText As String

        Friend Sub New(layout As PivotLayout, row As Integer, column As Integer, displayText As String)
            MyBase.New(layout, row, column)
            Me.DisplayText = displayText
        End Sub
    End Class

    Public Class CellAppearance
        Public Property ForeColor As Color
    End Class

    Public Class PivotCustomDrawCellEventArgs
        Inherits PivotCellEventArgs

        Public ReadOnly Property Appearance As New CellAppearance

        Friend Sub New(layout As PivotLayout, row As Integer, column As Integer, foreColor As Color)
            MyBase.New(layout, row, column)
            Appearance.ForeColor = foreColor
        End Sub
    End Class

    Public Class PivotFieldValueInfo
        Public ReadOnly Property IsColumn As Boolean

        Friend Sub New(isColumn As Boolean)
            Me.IsColumn = isColumn
        End Sub
    End Class

    Public Class PivotGridHitInfo
        Public ReadOnly Property HitTest As PivotGridHitTest
        Public ReadOnly Property ValueInfo As PivotFieldValueInfo
        Friend ReadOnly Row, Column As Integer

        Friend Sub New(hitTest As PivotGridHitTest, valueInfo As PivotFieldValueInfo, row As Integer, column As Integer)
            Me.HitTest = hitTest
            Me.ValueInfo = valueInfo
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    Public Class PivotGridCells
        Private ReadOnly mOwner As PivotGridControl

        Friend Sub New(owner As PivotGridControl)
            mOwner = owner
        End Sub

        Public Function GetFocusedCellInfo() As PivotCellEventArgs
            Return New PivotCellEventArgs(mOwner.CurrentLayout(), mOwner.FocusedRow, mOwner.FocusedColumn)
        End Function
    End Class

    ''' <summary>
    ''' Draws the column headers, row headers and cells of its layout, raising CustomCellDisplayText
    ''' and CustomDrawCell for each cell. A left mouse-down on a cell, or on a row header value,
    ''' focuses it and raises FocusedCellChanged.
    ''' </summary>
    Public Class PivotGridControl
        Inherits InitializableControl

        Private Const CellWidth As Integer = 110
        Private Const CellHeight As Integer = 20
        Private mDataSource As Object
        Private mLayout As PivotLayout
        Friend FocusedRow, FocusedColumn As Integer

        Public Event CustomCellDisplayText As EventHandler(Of PivotCellDisplayTextEventArgs)
        Public Event CustomDrawCell As EventHandler(Of PivotCustomDrawCellEventArgs)
        Public Event FocusedCellChanged As EventHandler

        Public ReadOnly Property Fields As PivotGridFieldCollection
        Public ReadOnly Property Cells As PivotGridCells
        Public ReadOnly Property OptionsChartDataSource As New ChartDataSourceOptions
        Public ReadOnly Property OptionsCustomization As New CustomizationOptions
        Public ReadOnly Property OptionsSelection As New SelectionOptions
        Public ReadOnly Property OptionsPrint As New PrintOptions

        Public Sub New()
            Fields = New PivotGridFieldCollection(Me)
            Cells = New PivotGridCells(Me)
            BackColor = SystemColors.Window
            DoubleBuffered = True
        End Sub

        Public Property DataSource As Object
            Get
                Return mDataSource
            End Get
            Set(value As Object)
                mDataSource = value
                FocusedRow = 0
                FocusedColumn = 0
                LayoutChanged()
            End Set
        End Property

        Public Sub RefreshData()
            LayoutChanged()
            CurrentLayout()
        End Sub

        ''' <summary>The layout is always fully expanded, so there is nothing left to do.</summary>
        Public Sub ExpandAll()
        End Sub

        Friend Sub LayoutChanged()
            mLayout = Nothing
            Invalidate()
        End Sub

        ''' <summary>A source that no layout can be built from is dropped, so the pivot then paints empty, as before any load.</summary>
        Friend Function CurrentLayout() As PivotLayout
            Try
                If mLayout Is Nothing Then mLayout = New PivotLayout(TryCast(mDataSource, DataTable), Fields)
            Catch
                DataSource = Nothing
                Throw
            End Try
            Return mLayout
        End Function

        ''' <summary>
        ''' A data cell is reported as Value here, and a row or column header value as None with
        ''' ValueInfo set. DevExpress reports data cells as Cell and header values as Value, and it
        ''' also hits field headers and other areas.
        ''' </summary>
        Public Function CalcHitInfo(hitPoint As Point) As PivotGridHitInfo
            Dim layout As PivotLayout = CurrentLayout()
            Dim column As Integer = CInt(Math.Floor(hitPoint.X / CellWidth)) - layout.HeaderColumns
            Dim row As Integer = CInt(Math.Floor(hitPoint.Y / CellHeight)) - layout.HeaderRows
            Dim inColumns As Boolean = column >= 0 AndAlso column < layout.ColumnCount
            Dim inRows As Boolean = row >= 0 AndAlso row < layout.RowKeys.Count
            Dim valueInfo As PivotFieldValueInfo = Nothing
            If hitPoint.X >= 0 AndAlso column < 0 AndAlso inRows Then valueInfo = New PivotFieldValueInfo(False)
            If hitPoint.Y >= 0 AndAlso row < 0 AndAlso inColumns Then valueInfo = New PivotFieldValueInfo(True)
            Return New PivotGridHitInfo(If(inColumns AndAlso inRows, PivotGridHitTest.Value, PivotGridHitTest.None), valueInfo, row, column)
        End Function

        ''' <summary>
        ''' Only a left mouse-down moves the focus here, while the DevExpress pivot also moves it
        ''' with the keyboard.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then
                Dim hit As PivotGridHitInfo = CalcHitInfo(e.Location)
                If hit.HitTest = PivotGridHitTest.Value Then
                    FocusCell(hit.Row, hit.Column)
                ElseIf hit.ValueInfo IsNot Nothing AndAlso Not hit.ValueInfo.IsColumn Then
                    FocusCell(hit.Row, 0)
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub FocusCell(row As Integer, column As Integer)
            If row = FocusedRow AndAlso column = FocusedColumn Then Return
            FocusedRow = row
            FocusedColumn = column
            Invalidate()
            RaiseEvent FocusedCellChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' The whole grid is painted from the origin in fixed 110 by 20 cells with no scroll bars,
        ''' so cells beyond the client area cannot be seen or clicked, unlike in the scrollable
        ''' DevExpress grid.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim layout As PivotLayout = CurrentLayout()
            Dim left As Integer = layout.HeaderColumns
            Dim top As Integer = layout.HeaderRows
            For c As Integer = 0 To layout.ColumnCount - 1
                Dim key As Object() = layout.ColumnKeys(c \ layout.DataFields.Count)
                For h As Integer = 0 To key.Length - 1
                    DrawHeader(e.Graphics, key(h), left + c, h)
                Next
                DrawHeader(e.Graphics, layout.DataField(c).Caption, left + c, top - 1)
            Next
            For r As Integer = 0 To layout.RowKeys.Count - 1
                Dim key As Object() = layout.RowKeys(r)
                If key.Length = 0 Then DrawHeader(e.Graphics, "Grand Total", 0, top + r)
                For h As Integer = 0 To key.Length - 1
                    DrawHeader(e.Graphics, key(h), h, top + r)
                Next
                For c As Integer = 0 To layout.ColumnCount - 1
                    DrawCell(e.Graphics, layout, r, c, GridBounds(left + c, top + r))
                Next
            Next
        End Sub

        Private Shared Function GridBounds(x As Integer, y As Integer) As Rectangle
            Return New Rectangle(x * CellWidth, y * CellHeight, CellWidth, CellHeight)
        End Function

        Private Sub DrawHeader(graphics As Graphics, value As Object, x As Integer, y As Integer)
            Dim bounds As Rectangle = GridBounds(x, y)
            graphics.FillRectangle(SystemBrushes.Control, bounds)
            graphics.DrawRectangle(SystemPens.ControlDark, bounds)
            TextRenderer.DrawText(graphics, Convert.ToString(value), Font, bounds, SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End Sub

        Private Sub DrawCell(graphics As Graphics, layout As PivotLayout, row As Integer, column As Integer, bounds As Rectangle)
            Dim textArgs As New PivotCellDisplayTextEventArgs(layout, row, column, FormatCell(layout.DataField(column), layout.Values(row, column)))
            RaiseEvent CustomCellDisplayText(Me, textArgs)
            Dim drawArgs As New PivotCustomDrawCellEventArgs(layout, row, column, ForeColor)
            ' Handlers can only change the fore colour, and the stub then paints the cell itself.
            ' The DevExpress event arguments also offer Graphics and a Handled flag for custom
            ' painting.
            RaiseEvent CustomDrawCell(Me, drawArgs)
            If row = FocusedRow AndAlso column = FocusedColumn Then graphics.FillRectangle(Brushes.LightSteelBlue, bounds)
            graphics.DrawRectangle(SystemPens.ControlLight, bounds)
            TextRenderer.DrawText(graphics, textArgs.DisplayText, Font, bounds, drawArgs.Appearance.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End Sub

        ''' <summary>The text of a value by its field's CellFormat: a composite format such as "{0:p2}", or a format of the value such as "c2".</summary>
        Private Shared Function FormatCell(field As PivotGridField, value As Object) As String
            Dim format As String = field.CellFormat.FormatString
            If value Is Nothing Then Return String.Empty
            If field.CellFormat.FormatType = FormatType.None OrElse String.IsNullOrEmpty(format) Then Return value.ToString()
            Return String.Format(If(format.Contains("{0"), format, "{0:" & format & "}"), value)
        End Function
    End Class

End Namespace
