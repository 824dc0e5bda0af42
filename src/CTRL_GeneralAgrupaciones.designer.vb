<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTRL_GeneralAgrupaciones
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions4 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        LineSeriesView1 = New DevExpress.XtraCharts.LineSeriesView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkProveerPorColumnas = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbTipoGrafica = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblLabel1 = New DevExpress.XtraEditors.LabelControl()
        Me.chkSoloSeleccion = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDataVisible = New DevExpress.XtraEditors.CheckEdit()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.pgTablaCanceladosMes = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.PivotGridField15 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField16 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField17 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField18 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField19 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField20 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField21 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField_Mes = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.PivotGridField26 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.gcGrafica = New DevExpress.XtraCharts.ChartControl()
        Me.Panel1.SuspendLayout()
        CType(Me.chkProveerPorColumnas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTipoGrafica.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSoloSeleccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDataVisible.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.SuspendLayout()
        CType(Me.pgTablaCanceladosMes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcGrafica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkProveerPorColumnas)
        Me.Panel1.Controls.Add(Me.cmbTipoGrafica)
        Me.Panel1.Controls.Add(Me.lblLabel1)
        Me.Panel1.Controls.Add(Me.chkSoloSeleccion)
        Me.Panel1.Controls.Add(Me.chkDataVisible)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(774, 33)
        Me.Panel1.TabIndex = 22
        Me.Panel1.Visible = False
        '
        'chkProveerPorColumnas
        '
        Me.chkProveerPorColumnas.Location = New System.Drawing.Point(580, 8)
        Me.chkProveerPorColumnas.Name = "chkProveerPorColumnas"
        Me.chkProveerPorColumnas.Properties.AutoWidth = True
        Me.chkProveerPorColumnas.Properties.Caption = "Proveer por columnas"
        Me.chkProveerPorColumnas.Size = New System.Drawing.Size(124, 19)
        Me.chkProveerPorColumnas.TabIndex = 20
        Me.chkProveerPorColumnas.ToolTip = "Las entidades se listan por columnas (serie) y las mediciones se listan en por co" &
    "mbinaciones de categorías."
        '
        'cmbTipoGrafica
        '
        Me.cmbTipoGrafica.EditValue = "Line"
        Me.cmbTipoGrafica.Location = New System.Drawing.Point(96, 7)
        Me.cmbTipoGrafica.Name = "cmbTipoGrafica"
        Me.cmbTipoGrafica.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTipoGrafica.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbTipoGrafica.Size = New System.Drawing.Size(154, 20)
        Me.cmbTipoGrafica.TabIndex = 15
        '
        'lblLabel1
        '
        Me.lblLabel1.Location = New System.Drawing.Point(14, 10)
        Me.lblLabel1.Name = "lblLabel1"
        Me.lblLabel1.Size = New System.Drawing.Size(76, 13)
        Me.lblLabel1.TabIndex = 14
        Me.lblLabel1.Text = "Tipo de gráfico"
        '
        'chkSoloSeleccion
        '
        Me.chkSoloSeleccion.EditValue = True
        Me.chkSoloSeleccion.Location = New System.Drawing.Point(338, 8)
        Me.chkSoloSeleccion.Name = "chkSoloSeleccion"
        Me.chkSoloSeleccion.Properties.AutoWidth = True
        Me.chkSoloSeleccion.Properties.Caption = "Datos filtrados"
        Me.chkSoloSeleccion.Size = New System.Drawing.Size(88, 19)
        Me.chkSoloSeleccion.TabIndex = 18
        Me.chkSoloSeleccion.ToolTip = "Solo proporcionar los datos filtrados o seleccionados."
        '
        'chkDataVisible
        '
        Me.chkDataVisible.EditValue = True
        Me.chkDataVisible.Location = New System.Drawing.Point(447, 8)
        Me.chkDataVisible.Name = "chkDataVisible"
        Me.chkDataVisible.Properties.AutoWidth = True
        Me.chkDataVisible.Properties.Caption = "Mostrar etiquetas"
        Me.chkDataVisible.Size = New System.Drawing.Size(108, 19)
        Me.chkDataVisible.TabIndex = 16
        Me.chkDataVisible.ToolTip = "Mostrar las etiquetas en el grafico."
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainerControl2.Collapsed = True
        Me.SplitContainerControl2.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitContainerControl2.Horizontal = False
        Me.SplitContainerControl2.Location = New System.Drawing.Point(2, 36)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        '
        'SplitContainerControl2.Panel1
        '
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.pgTablaCanceladosMes)
        Me.SplitContainerControl2.Panel1.Text = "Panel1"
        '
        'SplitContainerControl2.Panel2
        '
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.gcGrafica)
        Me.SplitContainerControl2.Panel2.Text = "Panel2"
        Me.SplitContainerControl2.Size = New System.Drawing.Size(780, 319)
        Me.SplitContainerControl2.SplitterPosition = 239
        Me.SplitContainerControl2.TabIndex = 23
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'pgTablaCanceladosMes
        '
        Me.pgTablaCanceladosMes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgTablaCanceladosMes.Fields.AddRange(New DevExpress.XtraPivotGrid.PivotGridField() {Me.PivotGridField15, Me.PivotGridField16, Me.PivotGridField17, Me.PivotGridField18, Me.PivotGridField19, Me.PivotGridField20, Me.PivotGridField21, Me.PivotGridField_Mes, Me.PivotGridField26})
        Me.pgTablaCanceladosMes.Location = New System.Drawing.Point(0, 0)
        Me.pgTablaCanceladosMes.Name = "pgTablaCanceladosMes"
        Me.pgTablaCanceladosMes.OptionsPrint.PrintColumnHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.pgTablaCanceladosMes.OptionsPrint.PrintDataHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.pgTablaCanceladosMes.OptionsPrint.PrintFilterHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.pgTablaCanceladosMes.OptionsPrint.PrintHorzLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.pgTablaCanceladosMes.OptionsPrint.PrintRowHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.pgTablaCanceladosMes.Size = New System.Drawing.Size(780, 314)
        Me.pgTablaCanceladosMes.TabIndex = 0
        '
        'PivotGridField15
        '
        Me.PivotGridField15.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.PivotGridField15.AreaIndex = 0
        Me.PivotGridField15.Caption = "CatTematica"
        Me.PivotGridField15.FieldName = "CatTematica"
        Me.PivotGridField15.Name = "PivotGridField15"
        '
        'PivotGridField16
        '
        Me.PivotGridField16.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.PivotGridField16.AreaIndex = 0
        Me.PivotGridField16.Caption = "TipoGasto"
        Me.PivotGridField16.FieldName = "TipoGasto"
        Me.PivotGridField16.Name = "PivotGridField16"
        '
        'PivotGridField17
        '
        Me.PivotGridField17.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.PivotGridField17.AreaIndex = 1
        Me.PivotGridField17.Caption = "PerspectivaEvalua"
        Me.PivotGridField17.FieldName = "Perspectiva"
        Me.PivotGridField17.Name = "PivotGridField17"
        '
        'PivotGridField18
        '
        Me.PivotGridField18.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.PivotGridField18.AreaIndex = 1
        Me.PivotGridField18.Caption = "CancelAdmin"
        Me.PivotGridField18.CellFormat.FormatString = "{0:p2}"
        Me.PivotGridField18.CellFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.PivotGridField18.FieldName = "CancelAdmin"
        Me.PivotGridField18.Name = "PivotGridField18"
        '
        'PivotGridField19
        '
        Me.PivotGridField19.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.PivotGridField19.AreaIndex = 0
        Me.PivotGridField19.Caption = "CancelAdmin"
        Me.PivotGridField19.FieldName = "CancelAdmin"
        Me.PivotGridField19.Name = "PivotGridField19"
        '
        'PivotGridField20
        '
        Me.PivotGridField20.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.PivotGridField20.AreaIndex = 2
        Me.PivotGridField20.Caption = "TipoEvaluacion"
        Me.PivotGridField20.FieldName = "TipoEvaluacion"
        Me.PivotGridField20.Name = "PivotGridField20"
        '
        'PivotGridField21
        '
        Me.PivotGridField21.AreaIndex = 0
        Me.PivotGridField21.Caption = "Cancelado"
        Me.PivotGridField21.CellFormat.FormatString = "{0:p2}"
        Me.PivotGridField21.CellFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.PivotGridField21.FieldName = "CancelAdminRate"
        Me.PivotGridField21.Name = "PivotGridField21"
        '
        'PivotGridField_Mes
        '
        Me.PivotGridField_Mes.AreaIndex = 1
        Me.PivotGridField_Mes.Caption = "Solicitado"
        Me.PivotGridField_Mes.CellFormat.FormatString = "{0:p2}"
        Me.PivotGridField_Mes.CellFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.PivotGridField_Mes.FieldName = "CalculadoAdminPorc"
        Me.PivotGridField_Mes.Name = "PivotGridField_Mes"
        '
        'PivotGridField26
        '
        Me.PivotGridField26.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.PivotGridField26.AreaIndex = 3
        Me.PivotGridField26.Caption = "AgrupacionId"
        Me.PivotGridField26.FieldName = "AgrupacionId"
        Me.PivotGridField26.Name = "PivotGridField26"
        Me.PivotGridField26.Visible = False
        '
        'gcGrafica
        '
        Me.gcGrafica.DataSource = Me.pgTablaCanceladosMes
        XyDiagram1.AxisX.Label.Staggered = True
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.Title.Text = "MES"
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Currency
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.Title.Text = "CancelAdmin"
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.gcGrafica.Diagram = XyDiagram1
        Me.gcGrafica.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcGrafica.Legend.MaxHorizontalPercentage = 30.0R
        Me.gcGrafica.Location = New System.Drawing.Point(0, 0)
        Me.gcGrafica.Name = "gcGrafica"
        Me.gcGrafica.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.gcGrafica.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Qualitative
        Me.gcGrafica.SeriesTemplate.CrosshairLabelPattern = "{S}-{A:MMM yyyy}: {V:N0}"
        PointSeriesLabel1.LineVisible = True
        PointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Currency
        PointSeriesLabel1.PointOptions = PointOptions3
        Me.gcGrafica.SeriesTemplate.Label = PointSeriesLabel1
        Me.gcGrafica.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions4.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Currency
        Me.gcGrafica.SeriesTemplate.LegendPointOptions = PointOptions4
        Me.gcGrafica.SeriesTemplate.SynchronizePointOptions = False
        Me.gcGrafica.SeriesTemplate.ValueDataMembersSerializable = "CalculadoAdminPorc"
        Me.gcGrafica.SeriesTemplate.View = LineSeriesView1
        Me.gcGrafica.Size = New System.Drawing.Size(0, 0)
        Me.gcGrafica.TabIndex = 4
        '
        'CTRL_GeneralAgrupaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Controls.Add(Me.SplitContainerControl2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "CTRL_GeneralAgrupaciones"
        Me.Size = New System.Drawing.Size(785, 358)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.chkProveerPorColumnas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTipoGrafica.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSoloSeleccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDataVisible.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        CType(Me.pgTablaCanceladosMes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcGrafica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents chkProveerPorColumnas As DevExpress.XtraEditors.CheckEdit
    Private WithEvents cmbTipoGrafica As DevExpress.XtraEditors.ComboBoxEdit
    Private WithEvents lblLabel1 As DevExpress.XtraEditors.LabelControl
    Private WithEvents chkSoloSeleccion As DevExpress.XtraEditors.CheckEdit
    Private WithEvents chkDataVisible As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SplitContainerControl2 As DevExpress.XtraEditors.SplitContainerControl
    Private WithEvents pgTablaCanceladosMes As DevExpress.XtraPivotGrid.PivotGridControl
    Friend WithEvents PivotGridField15 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField16 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField17 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField18 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField19 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField20 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField21 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField_Mes As DevExpress.XtraPivotGrid.PivotGridField
    Private WithEvents gcGrafica As DevExpress.XtraCharts.ChartControl
    Friend WithEvents PivotGridField26 As DevExpress.XtraPivotGrid.PivotGridField
End Class
