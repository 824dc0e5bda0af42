' A user control that shows a DataTable in a DevExpress pivot grid beside a chart, and lets the
' user pick the chart's view type and label style. Callers bind data through LoadPivotGridData,
' which refreshes the pivot and then the chart. Moving focus in the pivot drills into the focused
' cell, rebuilds AgrupacionIdList from the distinct IdAgrupacion values behind it, and only then
' raises FocuserRowChanged, so listeners read the list from inside the event. Setting
' IsResumenAnual to False or showTaxesResumenMensual to True reshapes the layout at once.
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraPivotGrid
Imports LORVAVEX.MINETRA.Satelites.Guardata.Core.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Guardata.Core.EntityObjects
Imports LORVAVEX.MINETRA.WinForms

Public Class CTRL_GeneralAgrupaciones_AltoVolumen
    ''' <summary>
    ''' Raised only after AgrupacionIdList has been rebuilt from a non-empty drill-down.
    ''' </summary>
    Public Event FocuserRowChanged(ByVal sender As Object, ByVal e As EventArgs)
#Region "Propiedades"
    Private listMaestraInfo As List(Of CLS_gMaestraInfo)
    Public m_anio As Integer = 0
    Public m_Mes As String = String.Empty
    Private mDbName As String = String.Empty
    Public gMaestraBal As CLS_gMaestraBAL
    Public AgrupacionesBAL As CLS_AgrupacionesBAL
    Private mIsResumenAnual As Boolean
    ''' <summary>
    ''' Only False has a side effect: it runs ResumenGeneralMensual, which disposes the chart panel.
    ''' Setting True afterwards just stores the flag and restores nothing.
    ''' </summary>
    Public Property IsResumenAnual As Boolean
        Get
            Return mIsResumenAnual
        End Get
        Set(value As Boolean)
            mIsResumenAnual = value
            If value = False Then
                ResumenGeneralMensual()
            End If
        End Set
    End Property
    Private mShowTaxesResumenMensual As Boolean
    ''' <summary>
    ''' True reveals the discount and VAT fields. False only stores the flag and leaves those fields
    ''' as they are.
    ''' </summary>
    Public Property showTaxesResumenMensual As Boolean
        Get
            Return mShowTaxesResumenMensual
        End Get
        Set(value As Boolean)
            mShowTaxesResumenMensual = value
            If value = True Then
                ResumenGeneralMensualShowTaxes()
            End If
        End Set
    End Property
    Private mAgrupacionIdList As List(Of Integer)
    ''' <summary>
    ''' The focus handler replaces this with a new list instead of clearing it. A list a listener
    ''' kept from an earlier event therefore keeps its old contents.
    ''' </summary>
    Public Property AgrupacionIdList As List(Of Integer)
        Get
            Return mAgrupacionIdList
        End Get
        Set(value As List(Of Integer))
            mAgrupacionIdList = value
        End Set
    End Property
    Dim mIsCancelledVisible As Boolean
    Public Property IsCancelledVisible As Boolean
        Get
            Return mIsCancelledVisible
        End Get
        Set(value As Boolean)
            mIsCancelledVisible = value
        End Set
    End Property
    Public ReadOnly Property pivot As PivotGridControl
        Get
            Return Me.PivotGridControl1
        End Get
    End Property

#End Region

    ''' <summary>
    ''' InitializeComponent must run first because InicializarControles fills a combo that the
    ''' designer creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InicializarControles()
        gMaestraBal = New CLS_gMaestraBAL
        AgrupacionesBAL = New CLS_AgrupacionesBAL
    End Sub

#Region "Eventos"

#Region "Chart Dataserouce"
    Private Sub chartOptionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboGraPicoDisplayType.SelectedIndexChanged
        Try
            ' The cast holds because InicializarControles fills the combo with ViewType values
            ' only.
            ChartControl1.SeriesTemplate.ChangeView(CType(cboGraPicoDisplayType.SelectedItem, DevExpress.XtraCharts.ViewType))
            ' The label checkbox applies only when the new view has a label. Otherwise it is
            ' disabled.
            If ChartControl1.SeriesTemplate.Label IsNot Nothing Then
                ChartControl1.SeriesTemplate.LabelsVisibility = If(chkLabelLines.Checked, DefaultBoolean.True, DefaultBoolean.False)
                ' Labels and the crosshair are kept mutually exclusive: checking labels turns the
                ' crosshair off.
                ChartControl1.CrosshairEnabled = If(chkLabelLines.Checked, DefaultBoolean.False, DefaultBoolean.True)
                chkLabelLines.Enabled = True
            Else
                chkLabelLines.Enabled = False
            End If
            ' Views outside the simple-diagram family force the legend on. Simple-diagram views
            ' leave the legend as it was.
            If Not (TypeOf ChartControl1.SeriesTemplate.View Is SimpleDiagramSeriesViewBase) Then
                ChartControl1.Legend.Visible = True
            End If
            ' 3D diagrams get mouse rotation, zooming and scrolling.
            If TypeOf ChartControl1.Diagram Is Diagram3D Then
                Dim diag3 As Diagram3D = CType(ChartControl1.Diagram, Diagram3D)
                diag3.RuntimeRotation = True
                diag3.RuntimeZooming = True
                diag3.RuntimeScrolling = True
            End If
            ' The template is included with the existing series, so series generated later get the
            ' same transparency.
            For Each series As SeriesBase In ChartControl1.Series.Cast(Of SeriesBase)().Concat({ChartControl1.SeriesTemplate})
                Dim transparentView As ISupportTransparency = TryCast(series.View, ISupportTransparency)
                If transparentView IsNot Nothing Then
                    ' Area, 3D area, radar area and 3D bar views are set to 135, which makes
                    ' overlapping fills partly see-through. Every other view that supports
                    ' transparency is made opaque with 0.
                    If TypeOf series.View Is AreaSeriesView OrElse TypeOf series.View Is Area3DSeriesView OrElse TypeOf series.View Is RadarAreaSeriesView OrElse TypeOf series.View Is Bar3DSeriesView Then
                        transparentView.Transparency = 135
                    Else
                        transparentView.Transparency = 0
                    End If
                End If
            Next
        Catch ex As Exception
            ' Errors are reported with their stack trace and swallowed, so a bad view choice
            ' leaves the chart as it was.
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub chkLabelLines_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLabelLines.CheckedChanged
        Try
            ChartControl1.SeriesTemplate.LabelsVisibility = If(chkLabelLines.Checked, DefaultBoolean.True, DefaultBoolean.False)
            ChartControl1.CrosshairEnabled = If(chkLabelLines.Checked, DefaultBoolean.False, DefaultBoolean.True)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region
#Region "Pivot"
    Private Sub chkAccountLevel_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAccountLevel.CheckedChanged
        ' When checked, the chart builds its series from pivot columns instead of rows.
        pivot.OptionsChartDataSource.ProvideDataByColumns = chkAccountLevel.Checked
    End Sub
    Private Sub chkShowPaymentResumenMesual_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowPaymentResumenMesual.CheckedChanged
        ' When checked, the chart plots only the selected pivot cells.
        pivot.OptionsChartDataSource.SelectionOnly = chkShowPaymentResumenMesual.Checked
    End Sub


#Region "PIvot customizations events"
    Private Sub PivotGridControl1_CustomDrawCell(sender As Object, e As PivotCustomDrawCellEventArgs) Handles PivotGridControl1.CustomDrawCell
        Try
            If e IsNot Nothing Then
                ' "Subtotal" is matched case-sensitively, while the two other captions are matched
                ' ignoring case. Negative values in these fields are drawn in red.
                If (e.DataField.Caption = "Subtotal") OrElse (String.Compare(e.DataField.Caption, "Valor Iva", True) = 0) OrElse (String.Compare(e.DataField.Caption, "Valor Descuento", True) = 0) Then
                    If e.Value < 0 Then
                        e.Appearance.ForeColor = Color.Red
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub PivotGridControl1_CustomCellDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraPivotGrid.PivotCellDisplayTextEventArgs) Handles PivotGridControl1.CustomCellDisplayText
        Try
            If (e.DataField.Caption = "Subtotal") OrElse (String.Compare(e.DataField.Caption, "Valor Iva", True) = 0) OrElse (String.Compare(e.DataField.Caption, "Valor Descuento", True) = 0) Then
                ' Two decimals, no forced leading zero, and a minus sign rather than parentheses
                ' for negatives. For example, 1234.5 shows as the culture's currency text with
                ' ".50", and -0.5 shows with a minus sign and no leading 0.
                e.DisplayText = FormatCurrency(e.Value, 2, TriState.False, TriState.False)
            End If
            If e.DataField.Caption = "Documentos" Then
                ' Document counts drop decimals, so 12.0 shows as "12".
                e.DisplayText = String.Format("{0:f0}", e.Value)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub PivotGridControl1_FocusedCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PivotGridControl1.FocusedCellChanged
        Try
            ' The drill-down data source holds the underlying source rows that make up the focused
            ' cell.
            Dim cellInfo = pivot.Cells.GetFocusedCellInfo
            Dim dataSource = cellInfo.CreateDrillDownDataSource
            Dim dt As DataTable = ConvertPivotDrillDownDataSourceToDataTable(dataSource)
            ' An empty drill-down leaves the previous list in place and raises no event.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                Dim view = New DataView(dt)
                ' ToTable with distinct=True keeps one row per IdAgrupacion. For example, rows
                ' with ids 5, 5 and 7 yield 5 and 7. If that column is missing this throws, and
                ' the catch below reports it.
                dt = view.ToTable(True, "IdAgrupacion")
                mAgrupacionIdList = New List(Of Integer)
                For Each dr As DataRow In dt.Rows
                    ' Null ids are skipped, so the list can be empty even when the event fires.
                    If IsDBNull(dr(0)) = False Then
                        mAgrupacionIdList.Add(CInt(dr(0)))
                    End If
                Next
                ' The pivot's own sender and arguments are passed on, not this control.
                RaiseEvent FocuserRowChanged(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region
#End Region

#End Region
#Region "Metodos"

    Private Sub InicializarControles()
        ' The chart mode combo lists every ViewType and starts on Line.
        For Each tipo As ViewType In [Enum].GetValues(GetType(ViewType))
            cboGraPicoDisplayType.Properties.Items.Add(tipo)
        Next
        cboGraPicoDisplayType.EditValue = ViewType.Line
    End Sub

#Region "PivotGrid"
    ''' <summary>
    ''' The chart is refreshed after the pivot so it redraws from the new pivot state. Any failure
    ''' is rethrown with mDbName appended, and the Finally clears the host's status message whether
    ''' or not loading succeeded.
    ''' </summary>
    Public Overridable Sub LoadPivotGridData(DataSource As DataTable)
        Try
            pivot.DataSource = DataSource
            pivot.RefreshData()
            ChartControl1.RefreshData()
        Catch ex As Exception
            Throw New Exception(String.Format("{0} {1} al cargar los datos {2}", ex.Message, vbCrLf, Me.mDbName))
        Finally
            SendMessageProcess(String.Empty)
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the chart panel: collapsed becomes expanded with pnlEdicion shown, and expanded
    ''' becomes collapsed with it hidden.
    ''' </summary>
    Public Sub ShowGraph()
        If (SplitContainerControl1.IsPanelCollapsed) Then
            SplitContainerControl1.Collapsed = False
            pnlEdicion.Visible = True
        Else
            SplitContainerControl1.Collapsed = True
            pnlEdicion.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Copies drill-down rows into a DataTable. Columns come from the source's property
    ''' descriptors, keeping their names and types, and each row's values are read by column name in
    ''' the same order.
    ''' </summary>
    Protected Function ConvertPivotDrillDownDataSourceToDataTable(source As DevExpress.XtraPivotGrid.PivotDrillDownDataSource) As DataTable
        Dim result As New DataTable()
        Dim typed As ComponentModel.ITypedList = source
        ' A null source yields an empty table with no columns.
        If typed Is Nothing Then Return result
        For Each prop As ComponentModel.PropertyDescriptor In typed.GetItemProperties(Nothing)
            result.Columns.Add(prop.Name, prop.PropertyType)
        Next
        ' A RowCount of zero leaves columns but no rows, which the focus handler treats as no
        ' data.
        For i As Integer = 0 To source.RowCount - 1
            Dim values = New List(Of Object)()
            For Each column As DataColumn In result.Columns
                values.Add(source.GetValue(i, column.ColumnName))
            Next
            result.Rows.Add(values.ToArray())
        Next
        Return result
    End Function
    ''' <summary>
    ''' Turns the control into a read-only monthly summary. It hides the creditor-type, discount and
    ''' VAT fields, blocks customization, editing, dragging, filtering and multi-select, and expands
    ''' every group.
    ''' </summary>
    Private Sub ResumenGeneralMensual()
        FTipoAcreedor.Visible = False
        FValorDescuento.Visible = False
        FValorIva.Visible = False
        pivot.OptionsCustomization.AllowCustomizationForm = False
        pivot.OptionsCustomization.AllowEdit = False
        pivot.OptionsCustomization.AllowDrag = False
        pivot.OptionsCustomization.AllowDragInCustomizationForm = False
        pivot.OptionsCustomization.AllowFilter = False
        pivot.OptionsSelection.MultiSelect = False
        pivot.ExpandAll()
        ' Panel2 is disposed rather than collapsed, so nothing in this class can bring the chart
        ' panel back.
        Me.SplitContainerControl1.Panel2.Dispose()

        Me.SplitContainerControl1.Dock = DockStyle.Fill
        pivot.OptionsChartDataSource.SelectionOnly = False
        ' With MultiSelect off and SelectionOnly false, the chart draws from all of the data
        ' instead of a selection.
        pivot.OptionsSelection.MaxHeight = 1
    End Sub
    ''' <summary>
    ''' Only reveals fields. Hiding them again happens only through ResumenGeneralMensual.
    ''' </summary>
    Private Sub ResumenGeneralMensualShowTaxes()
        FTipoAcreedor.Visible = False
        FValorDescuento.Visible = True
        FValorIva.Visible = True
    End Sub
    ''' <summary>
    ''' Lets callers rerun the focus logic, for example after loading data, to rebuild
    ''' AgrupacionIdList and raise the event again. The sender is the control itself.
    ''' </summary>
    Public Sub FocusedCellChanged()
        PivotGridControl1_FocusedCellChanged(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Pushes status text to the hosting ribbon form and calls DoEvents so it repaints at once. It
    ''' does nothing under any other host and ignores errors.
    ''' </summary>
    Private Sub SendMessageProcess(ByVal message As String)
        Try
            Dim parentRibbon As eBookGeneralRibbonForm = TryCast(Me.ParentForm, eBookGeneralRibbonForm)
            If parentRibbon IsNot Nothing Then
                parentRibbon.SetProgramMessage(message)
                Application.DoEvents()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#End Region

End Class
