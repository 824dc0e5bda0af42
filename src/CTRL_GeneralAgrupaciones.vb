' Shows monthly figures in a pivot grid next to a chart panel, and reports which AgrupacionId
' values lie behind the cell the user picks. LoadPivotGridData binds a table and refreshes both
' the grid and the chart. A left mouse-up on a data cell or a row header sets ChangeManually. The
' grid's focused-cell handling then drills down into the cell, collects the distinct AgrupacionId
' values into AgrupacionIdList and raises FocuserRowChanged. The combo and check boxes reconfigure
' the chart's series template and the grid's chart data options, and assigning False to
' IsResumenAnual removes the chart panel and locks the grid down.
Imports LORVAVEX.MINETRA.Satelites.Guardata.Core.BusinessLayer
Imports LORVAVEX.MINETRA.Satelites.Guardata.Core.EntityObjects
Imports DevExpress.XtraPivotGrid
Imports DevExpress.Utils
Imports System.Data
Imports DevExpress.XtraPivotGrid.Data

Public Class CTRL_GeneralAgrupaciones

    Public m_anio As Integer = 0
    Public m_Mes As String = String.Empty
    ''' <summary>
    ''' Only read in LoadPivotGridData, where it is appended to the message of the rethrown
    ''' exception.
    ''' </summary>
    Dim m_Agrupador As String = String.Empty
    Private ListGM As List(Of CLS_gMaestraInfo)
    ''' <summary>
    ''' Both business objects are created in the constructor and are public so the host can reach
    ''' them through this control.
    ''' </summary>
    Public gMaestraBal As CLS_gMaestraBAL
    Public AgrupacionesBAL As CLS_AgrupacionesBAL

    Private _IsResumenAnual As Boolean
    ''' <summary>
    ''' Replaced by a new list on each successful drill-down rather than cleared, so a list the host
    ''' read earlier keeps its old contents.
    ''' </summary>
    Private _AgrupacionIdList As List(Of Integer)
    Private _IsCancelledVisible As Boolean

    ''' <summary>
    ''' Raised only after AgrupacionIdList has been rebuilt from a non-empty drill-down, so handlers
    ''' should read that property rather than the event arguments.
    ''' </summary>
    Public Event FocuserRowChanged(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Assigning True only stores the flag; every assignment of False also runs
    ''' InitialConfigurationOfPanelGraph, which disposes the chart panel.
    ''' </summary>
    Property IsResumenAnual() As Boolean
        Get
            Return _IsResumenAnual
        End Get
        Set(ByVal value As Boolean)
            _IsResumenAnual = value
            If Not value Then
                InitialConfigurationOfPanelGraph()
            End If

        End Set
    End Property


    Property AgrupacionIdList() As List(Of Integer)
        Get
            Return _AgrupacionIdList
        End Get
        Set(ByVal value As List(Of Integer))
            _AgrupacionIdList = value
        End Set
    End Property

    Property IsCancelledVisible() As Boolean
        Get
            Return _IsCancelledVisible
        End Get
        Set(ByVal value As Boolean)
            _IsCancelledVisible = value
        End Set
    End Property


    ''' <summary>
    ''' Exposes the pivot grid so a host can work with it directly.
    ''' </summary>
    ReadOnly Property pivot() As PivotGridControl
        Get
            Return pgTablaCanceladosMes
        End Get
    End Property



    Public Sub New()


        Me.InitializeComponent()
        ' Must follow InitializeComponent, because the chart-type combo it fills is created there.
        InitialConfiguration()

        Me.gMaestraBal = New CLS_gMaestraBAL
        Me.AgrupacionesBAL = New CLS_AgrupacionesBAL
    End Sub

    Private Sub InitialConfiguration()
        ' The chart-type combo lists every ViewType and starts on Line, as the designer's EditValue
        ' says.
        For Each tipo As DevExpress.XtraCharts.ViewType In [Enum].GetValues(GetType(DevExpress.XtraCharts.ViewType))
            cmbTipoGrafica.Properties.Items.Add(tipo)
        Next
        cmbTipoGrafica.EditValue = DevExpress.XtraCharts.ViewType.Line
    End Sub

    Private Sub cmbTipoGrafica_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTipoGrafica.SelectedIndexChanged
        Try
            ' The new view is applied to the series template, so it shapes the series the chart
            ' generates from that template.
            gcGrafica.SeriesTemplate.ChangeView(CType(cmbTipoGrafica.SelectedItem, DevExpress.XtraCharts.ViewType))
            ' The data-label check box is enabled only when the chosen view supports labels;
            ' otherwise the label and crosshair settings are left unchanged.
            If gcGrafica.SeriesTemplate.Label IsNot Nothing Then
                ' Labels and crosshair are switched in opposite directions: when values are
                ' printed on the points, the crosshair is turned off.
                gcGrafica.SeriesTemplate.LabelsVisibility = If(chkDataVisible.Checked, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
                gcGrafica.CrosshairEnabled = If(chkDataVisible.Checked, DevExpress.Utils.DefaultBoolean.False, DevExpress.Utils.DefaultBoolean.True)
                chkDataVisible.Enabled = True
            Else
                chkDataVisible.Enabled = False
            End If
            ' The legend is turned on for views that are not simple-diagram types such as pies;
            ' nothing here turns it off again.
            If Not TypeOf gcGrafica.SeriesTemplate.View Is DevExpress.XtraCharts.SimpleDiagramSeriesViewBase Then
                gcGrafica.Legend.Visible = True
            End If
            ' On 3D diagrams the user may rotate, zoom and scroll the chart with the mouse.
            If TypeOf gcGrafica.Diagram Is DevExpress.XtraCharts.Diagram3D Then
                Dim d As DevExpress.XtraCharts.Diagram3D = TryCast(gcGrafica.Diagram, DevExpress.XtraCharts.Diagram3D)
                d.RuntimeRotation = True
                d.RuntimeZooming = True
                d.RuntimeScrolling = True
            End If
            ' Covers the existing series plus the template. Area, 3D area, radar area and 3D bar
            ' views get 135, and every other view is reset to 0, so switching away from a filled
            ' view clears its transparency.
            For Each s As DevExpress.XtraCharts.SeriesBase In gcGrafica.Series.Cast(Of DevExpress.XtraCharts.SeriesBase)().Concat({gcGrafica.SeriesTemplate})
                Dim view As DevExpress.XtraCharts.ISupportTransparency = TryCast(s.View, DevExpress.XtraCharts.ISupportTransparency)
                If view IsNot Nothing Then
                    If TypeOf s.View Is DevExpress.XtraCharts.AreaSeriesView OrElse TypeOf s.View Is DevExpress.XtraCharts.Area3DSeriesView OrElse TypeOf s.View Is DevExpress.XtraCharts.RadarAreaSeriesView OrElse TypeOf s.View Is DevExpress.XtraCharts.Bar3DSeriesView Then
                        view.Transparency = 135
                    Else
                        view.Transparency = 0
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub chkDataVisible_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDataVisible.CheckedChanged
        Try
            ' Keeps the same inverse pairing of labels and crosshair that the chart-type handler
            ' sets.
            gcGrafica.SeriesTemplate.LabelsVisibility = If(chkDataVisible.Checked, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
            gcGrafica.CrosshairEnabled = If(chkDataVisible.Checked, DevExpress.Utils.DefaultBoolean.False, DevExpress.Utils.DefaultBoolean.True)


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub chkProveerPorColumnas_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkProveerPorColumnas.CheckedChanged
        ' When checked, the grid hands its data to the chart by columns instead of by rows.
        pgTablaCanceladosMes.OptionsChartDataSource.ProvideDataByColumns = chkProveerPorColumnas.Checked
    End Sub

    Private Sub chkSoloSeleccion_Checked(ByVal sender As Object, ByVal e As EventArgs) Handles chkSoloSeleccion.CheckedChanged
        ' When checked, only the selected cells are handed to the chart.
        pgTablaCanceladosMes.OptionsChartDataSource.SelectionOnly = chkSoloSeleccion.Checked
    End Sub

    Private Sub PivotGridAgrupacionesCanceladosMes_CustomDrawCell(ByVal sender As Object, ByVal e As PivotCustomDrawCellEventArgs) Handles pgTablaCanceladosMes.CustomDrawCell
        Try
            ' "CancelAdmin" is matched case-sensitively, while "Solicitado" and "Cancelado" ignore
            ' case; these are the same three money fields that the display-text handler formats.
            If e IsNot Nothing AndAlso (e.DataField.Caption = "CancelAdmin" OrElse String.Compare(e.DataField.Caption, "Solicitado", True) = 0 OrElse String.Compare(e.DataField.Caption, "Cancelado", True) = 0) Then
                If e.Value < 0 Then
                    e.Appearance.ForeColor = Color.Red
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub PivotGridAgrupacionesCanceladosMes_CustomCellDisplayText(ByVal sender As Object, ByVal e As PivotCellDisplayTextEventArgs) Handles pgTablaCanceladosMes.CustomCellDisplayText
        Try
            If e.DataField.Caption = "CancelAdmin" OrElse String.Compare(e.DataField.Caption, "Solicitado", True) = 0 OrElse String.Compare(e.DataField.Caption, "Cancelado", True) = 0 Then
                ' Two decimals, no leading zero and no parentheses for negatives, so -0.5 shows
                ' with a minus sign and no zero before the decimal point.
                e.DisplayText = FormatCurrency(e.Value, 2, TriState.False, TriState.False, TriState.UseDefault)
            End If
            If e.DataField.Caption = "CancelAdminPorc" Then
                ' The value is treated as a fraction, so 0.1234 shows as about 12.34 % under the
                ' current culture's percent format.
                e.DisplayText = String.Format("{0:p2}", e.Value)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Sub FocusedCellChanged()
        ' Here the sender is the control itself rather than the grid, so the ChangeManually gate
        ' is skipped and the drill-down always runs.
        Me.FocusedCellChanged(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Set by a left mouse-up and cleared after every drill-down attempt, so grid focus changes
    ''' that no click preceded are ignored.
    ''' </summary>
    Private ChangeManually As Boolean = False
    Private Sub FocusedCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pgTablaCanceladosMes.FocusedCellChanged
        ' Calls whose sender is the grid, from its event or from the mouse-up handler, run only
        ' while ChangeManually is set; any other sender always runs.
        If sender.GetType() Is pgTablaCanceladosMes.GetType() Then
            If ChangeManually Then FocusedCellChangedExecution(sender, e)
        Else
            FocusedCellChangedExecution(sender, e)
        End If
    End Sub

    Private Sub FocusedCellChangedExecution(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim info As PivotCellEventArgs = pgTablaCanceladosMes.Cells.GetFocusedCellInfo()

            ' The drill-down lists the source records that make up the focused cell; converting it
            ' to a DataTable allows the distinct-value query below.
            Dim ds As DataTable = ConvertPivotDrillDownDataSourceToDataTable(info.CreateDrillDownDataSource)

            If ds IsNot Nothing AndAlso ds.Rows.Count > 0 Then
                Dim view As DataView = New DataView(ds)
                ' Keeps only the distinct values of AgrupacionId. For example, rows with ids 4, 4,
                ' 7 and null give 4, 7 and null, and the list becomes {4, 7}. A missing column
                ' throws and ends up in the message box.
                ds = view.ToTable(True, "AgrupacionId")
                Me._AgrupacionIdList = New List(Of Integer)()
                For Each itemRow As DataRow In ds.Rows
                    If Not IsDBNull(itemRow(0)) Then Me._AgrupacionIdList.Add(CInt(itemRow(0)))
                Next

                RaiseEvent FocuserRowChanged(sender, e)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Clears the flag even after an error, so the next grid-raised focus change needs a
            ' fresh click.
            ChangeManually = False
        End Try
    End Sub

    Private Sub PivotGridAgrupacionesCanceladosMes_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pgTablaCanceladosMes.MouseUp
        Try
            ' Only a left click on a data cell or on a row header value starts the drill-down;
            ' column headers and other areas do nothing beyond setting the flag.
            If e.Button = MouseButtons.Left Then
                ChangeManually = True
                ''Since D113541 the left-clicked location is re-calculated in a mouse-up event, 
                ''rather than a mouse-down event. This provides a simpler 
                ''user experience and reduces the number of potential conflicts with other user actions.'
                Dim point As Point = New Point(e.X, e.Y)
                Dim hi As PivotGridHitInfo = TryCast(sender, PivotGridControl).CalcHitInfo(point)
                If hi.HitTest = PivotGridHitTest.Value Then
                    FocusedCellChanged(sender, e)
                Else
                    If hi.ValueInfo IsNot Nothing AndAlso Not hi.ValueInfo.IsColumn Then
                        FocusedCellChanged(sender, e)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error: {0}. Si el error persiste, contacte con el administrador.", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Overridable so a derived control can prepare the data differently. Errors are rethrown with
    ''' m_Agrupador appended, for the caller to report.
    ''' </summary>
    Public Overridable Sub LoadPivotGridData(ByVal DataSource As DataTable)
        Try
            pgTablaCanceladosMes.DataSource = DataSource
            pgTablaCanceladosMes.RefreshData()
            gcGrafica.RefreshData()
        Catch ex As Exception
            Throw New Exception(String.Format("Parametros indicados: {0} {1} {2}", ex.Message, vbCrLf, m_Agrupador))
        End Try
    End Sub

    Public Sub ShowGraph()
        ' Toggles the lower panel: a collapsed panel is expanded and Panel1 shown, otherwise both
        ' are hidden.
        If SplitContainerControl2.IsPanelCollapsed Then

            SplitContainerControl2.Collapsed = False
            Panel1.Visible = True
        Else
            SplitContainerControl2.Collapsed = True

            Panel1.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Convierte un PivotDrillDownDataSource en un DataTable
    ''' </summary>
    ''' <param name="source">PivotDrillDownDataSource que se convertira en DataTable</param>
    ''' <remarks>Bajo el supuesto de que todos las columnas permiten ser convertidas a objeto</remarks>
    Protected Function ConvertPivotDrillDownDataSourceToDataTable(ByVal source As PivotDrillDownDataSource) As DataTable
        Dim result As DataTable = New DataTable()

        Dim typedList As System.ComponentModel.ITypedList = TryCast(source, System.ComponentModel.ITypedList)
        If typedList Is Nothing Then Return result

        ' Create columns in the destination DataTable  
        For Each pd As System.ComponentModel.PropertyDescriptor In typedList.GetItemProperties(Nothing)
            result.Columns.Add(pd.Name, pd.PropertyType)
        Next

        ' Fill the DataTable with values  
        For i As Integer = 0 To source.RowCount - 1
            Dim row As List(Of Object) = New List(Of Object)()

            For Each column As DataColumn In result.Columns
                row.Add(source.GetValue(i, column.ColumnName))
            Next

            result.Rows.Add(row.ToArray())
        Next

        Return result
    End Function

    ''' <summary>
    ''' Turns the control into a fixed, read-only table: three fields are hidden, customization and
    ''' multi-selection are off, all groups are expanded and the chart panel is disposed.
    ''' </summary>
    Private Sub InitialConfigurationOfPanelGraph()

        Me.PivotGridField15.Visible = False
        Me.PivotGridField21.Visible = False
        Me.PivotGridField_Mes.Visible = False

        Me.pgTablaCanceladosMes.OptionsCustomization.AllowCustomizationForm = False
        Me.pgTablaCanceladosMes.OptionsCustomization.AllowEdit = False
        Me.pgTablaCanceladosMes.OptionsCustomization.AllowDrag = False
        Me.pgTablaCanceladosMes.OptionsCustomization.AllowDragInCustomizationForm = False
        Me.pgTablaCanceladosMes.OptionsCustomization.AllowFilter = False
        Me.pgTablaCanceladosMes.OptionsSelection.MultiSelect = False

        Me.pgTablaCanceladosMes.ExpandAll()

        ' The split container then fills the control with only the grid panel left.
        Me.SplitContainerControl2.Panel2.Dispose()
        Me.SplitContainerControl2.Dock = DockStyle.Fill

        Me.pgTablaCanceladosMes.OptionsChartDataSource.SelectionOnly = False
        ' Limits a selection to a single row of cells.
        Me.pgTablaCanceladosMes.OptionsSelection.MaxHeight = 1


    End Sub
End Class
