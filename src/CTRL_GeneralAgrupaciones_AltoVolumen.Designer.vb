<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CTRL_GeneralAgrupaciones_AltoVolumen
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Me.pnlEdicion = New System.Windows.Forms.Panel()
        Me.chkAccountLevel = New DevExpress.XtraEditors.CheckEdit()
        Me.cboGraPicoDisplayType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label1 = New DevExpress.XtraEditors.LabelControl()
        Me.chkShowPaymentResumenMesual = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLabelLines = New DevExpress.XtraEditors.CheckEdit()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.PivotGridControl1 = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.FTipoAcreedor = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FNomina = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FCodigoContrato = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FSubTotal = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FCantidad = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FNombreTipoDoc = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FValorDescuento = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FValorIva = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.FIdAgrupacion = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.ChartControl1 = New DevExpress.XtraCharts.ChartControl()
        Me.pnlEdicion.SuspendLayout()
        CType(Me.chkAccountLevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboGraPicoDisplayType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowPaymentResumenMesual.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLabelLines.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlEdicion
        '
        Me.pnlEdicion.Controls.Add(Me.chkAccountLevel)
        Me.pnlEdicion.Controls.Add(Me.cboGraPicoDisplayType)
        Me.pnlEdicion.Controls.Add(Me.Label1)
        Me.pnlEdicion.Controls.Add(Me.chkShowPaymentResumenMesual)
        Me.pnlEdicion.Controls.Add(Me.chkLabelLines)
        Me.pnlEdicion.Location = New System.Drawing.Point(3, 3)
        Me.pnlEdicion.Name = "pnlEdicion"
        Me.pnlEdicion.Size = New System.Drawing.Size(774, 33)
        Me.pnlEdicion.TabIndex = 22
        Me.pnlEdicion.Visible = False
        '
        'chkAccountLevel
        '
        Me.chkAccountLevel.Location = New System.Drawing.Point(580, 8)
        Me.chkAccountLevel.Name = "chkAccountLevel"
        Me.chkAccountLevel.Properties.AutoWidth = True
        Me.chkAccountLevel.Properties.Caption = "Mostrar Nivel Cuenta"
        Me.chkAccountLevel.Size = New System.Drawing.Size(124, 20)
        Me.chkAccountLevel.TabIndex = 20
        Me.chkAccountLevel.ToolTip = "Es la forma como obtiene datos y los acumula en campos"
        '
        'cboGraPicoDisplayType
        '
        Me.cboGraPicoDisplayType.EditValue = "Línea"
        Me.cboGraPicoDisplayType.Location = New System.Drawing.Point(96, 7)
        Me.cboGraPicoDisplayType.Name = "cboGraPicoDisplayType"
        Me.cboGraPicoDisplayType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboGraPicoDisplayType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cboGraPicoDisplayType.Size = New System.Drawing.Size(154, 20)
        Me.cboGraPicoDisplayType.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Modo Gráfica:"
        '
        'chkShowPaymentResumenMesual
        '
        Me.chkShowPaymentResumenMesual.EditValue = True
        Me.chkShowPaymentResumenMesual.Location = New System.Drawing.Point(338, 8)
        Me.chkShowPaymentResumenMesual.Name = "chkShowPaymentResumenMesual"
        Me.chkShowPaymentResumenMesual.Properties.AutoWidth = True
        Me.chkShowPaymentResumenMesual.Properties.Caption = "Mostrar impuestos"
        Me.chkShowPaymentResumenMesual.Size = New System.Drawing.Size(88, 20)
        Me.chkShowPaymentResumenMesual.TabIndex = 18
        Me.chkShowPaymentResumenMesual.ToolTip = "Mostrar Total ya pagado acumulado y la cantidad de transacciones"
        '
        'chkLabelLines
        '
        Me.chkLabelLines.EditValue = True
        Me.chkLabelLines.Location = New System.Drawing.Point(447, 8)
        Me.chkLabelLines.Name = "chkLabelLines"
        Me.chkLabelLines.Properties.AutoWidth = True
        Me.chkLabelLines.Properties.Caption = "Mostrar lineas indicadoras"
        Me.chkLabelLines.Size = New System.Drawing.Size(108, 20)
        Me.chkLabelLines.TabIndex = 16
        Me.chkLabelLines.ToolTip = "Mostrar lineas que indiquen el valor"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerControl1.Collapsed = True
        Me.SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(2, 36)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PivotGridControl1)
        Me.SplitContainerControl1.Panel1.Text = "pnlEdicion"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.ChartControl1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(780, 319)
        Me.SplitContainerControl1.SplitterPosition = 239
        Me.SplitContainerControl1.TabIndex = 23
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'PivotGridControl1
        '
        Me.PivotGridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PivotGridControl1.Fields.AddRange(New DevExpress.XtraPivotGrid.PivotGridField() {Me.FTipoAcreedor, Me.FNomina, Me.FCodigoContrato, Me.FSubTotal, Me.FCantidad, Me.FNombreTipoDoc, Me.FValorDescuento, Me.FValorIva, Me.FIdAgrupacion})
        Me.PivotGridControl1.Location = New System.Drawing.Point(0, 0)
        Me.PivotGridControl1.Name = "pivot"
        Me.PivotGridControl1.OptionsPrint.PrintColumnHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.PivotGridControl1.OptionsPrint.PrintDataHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.PivotGridControl1.OptionsPrint.PrintFilterHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.PivotGridControl1.OptionsPrint.PrintHorzLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.PivotGridControl1.OptionsPrint.PrintRowHeaders = DevExpress.Utils.DefaultBoolean.[True]
        Me.PivotGridControl1.Size = New System.Drawing.Size(780, 309)
        Me.PivotGridControl1.TabIndex = 0
        '
        'FTipoAcreedor
        '
        Me.FTipoAcreedor.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.FTipoAcreedor.AreaIndex = 0
        Me.FTipoAcreedor.Caption = "Acreedor"
        Me.FTipoAcreedor.FieldName = "Acreedor"
        Me.FTipoAcreedor.Name = "FTipoAcreedor"
        '
        'FNomina
        '
        Me.FNomina.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.FNomina.AreaIndex = 0
        Me.FNomina.Caption = "Nomina"
        Me.FNomina.FieldName = "Nomina"
        Me.FNomina.Name = "FNomina"
        '
        'FCodigoContrato
        '
        Me.FCodigoContrato.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.FCodigoContrato.AreaIndex = 1
        Me.FCodigoContrato.Caption = "Contrato"
        Me.FCodigoContrato.FieldName = "CodigoContrato"
        Me.FCodigoContrato.Name = "FCodigoContrato"
        '
        'FSubTotal
        '
        Me.FSubTotal.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.FSubTotal.AreaIndex = 1
        Me.FSubTotal.Caption = "Subtotal"
        Me.FSubTotal.CellFormat.FormatString = "c2"
        Me.FSubTotal.CellFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.FSubTotal.FieldName = "Subtotal"
        Me.FSubTotal.Name = "FSubTotal"
        '
        'FCantidad
        '
        Me.FCantidad.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.FCantidad.AreaIndex = 0
        Me.FCantidad.Caption = "Cantidad"
        Me.FCantidad.FieldName = "Cantidad"
        Me.FCantidad.Name = "FCantidad"
        '
        'FNombreTipoDoc
        '
        Me.FNombreTipoDoc.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.FNombreTipoDoc.AreaIndex = 2
        Me.FNombreTipoDoc.Caption = "Servicio"
        Me.FNombreTipoDoc.FieldName = "Servicio"
        Me.FNombreTipoDoc.Name = "FNombreTipoDoc"
        '
        'FValorDescuento
        '
        Me.FValorDescuento.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.FValorDescuento.AreaIndex = 2
        Me.FValorDescuento.Caption = "Valor Descuento"
        Me.FValorDescuento.CellFormat.FormatString = "c2"
        Me.FValorDescuento.CellFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.FValorDescuento.FieldName = "ValorDescuento"
        Me.FValorDescuento.Name = "FValorDescuento"
        '
        'FValorIva
        '
        Me.FValorIva.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.FValorIva.AreaIndex = 3
        Me.FValorIva.Caption = "Valor Iva"
        Me.FValorIva.CellFormat.FormatString = "c2"
        Me.FValorIva.CellFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.FValorIva.FieldName = "ValorIva"
        Me.FValorIva.Name = "FValorIva"
        '
        'FIdAgrupacion
        '
        Me.FIdAgrupacion.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.FIdAgrupacion.AreaIndex = 3
        Me.FIdAgrupacion.Caption = "IdAgrupacion"
        Me.FIdAgrupacion.FieldName = "IdAgrupacion"
        Me.FIdAgrupacion.Name = "FIdAgrupacion"
        Me.FIdAgrupacion.Visible = False
        '
        'ChartControl1
        '
        Me.ChartControl1.DataSource = Me.PivotGridControl1
        XyDiagram1.AxisX.Label.Staggered = True
        XyDiagram1.AxisX.Title.Text = "Meses"
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Label.TextPattern = "{V:c2}"
        XyDiagram1.AxisY.Title.Text = "Valor"
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControl1.Diagram = XyDiagram1
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl1.Legend.MaxHorizontalPercentage = 30.0R
        Me.ChartControl1.Legend.Name = "Default Legend"
        Me.ChartControl1.Location = New System.Drawing.Point(0, 0)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.SeriesDataMember = "Series"
        Me.ChartControl1.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ChartControl1.SeriesTemplate.ArgumentDataMember = "Arguments"
        Me.ChartControl1.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Qualitative
        Me.ChartControl1.SeriesTemplate.CrosshairLabelPattern = "{S}: {V:c2}"
        PointSeriesLabel1.LineVisibility = DevExpress.Utils.DefaultBoolean.[True]
        PointSeriesLabel1.TextPattern = "{V:c2}"
        Me.ChartControl1.SeriesTemplate.Label = PointSeriesLabel1
        Me.ChartControl1.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        Me.ChartControl1.SeriesTemplate.LegendTextPattern = "{V:c2}"
        Me.ChartControl1.SeriesTemplate.SeriesDataMember = "Series"
        Me.ChartControl1.SeriesTemplate.ValueDataMembersSerializable = "Values"
        Me.ChartControl1.SeriesTemplate.View = LineSeriesView1
        Me.ChartControl1.Size = New System.Drawing.Size(0, 0)
        Me.ChartControl1.TabIndex = 4
        '
        'CTRL_GeneralAgrupaciones_AltoVolumen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.pnlEdicion)
        Me.Name = "CTRL_GeneralAgrupaciones_AltoVolumen"
        Me.Size = New System.Drawing.Size(785, 358)
        Me.pnlEdicion.ResumeLayout(False)
        Me.pnlEdicion.PerformLayout()
        CType(Me.chkAccountLevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboGraPicoDisplayType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowPaymentResumenMesual.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLabelLines.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlEdicion As Panel
    Private WithEvents chkAccountLevel As DevExpress.XtraEditors.CheckEdit
    Private WithEvents cboGraPicoDisplayType As DevExpress.XtraEditors.ComboBoxEdit
    Private WithEvents Label1 As DevExpress.XtraEditors.LabelControl
    Private WithEvents chkShowPaymentResumenMesual As DevExpress.XtraEditors.CheckEdit
    Private WithEvents chkLabelLines As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Private WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    Friend WithEvents FTipoAcreedor As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents FNomina As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents FCodigoContrato As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents FSubTotal As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents FCantidad As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents FNombreTipoDoc As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents FValorDescuento As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents FValorIva As DevExpress.XtraPivotGrid.PivotGridField
    Private WithEvents ChartControl1 As DevExpress.XtraCharts.ChartControl
    Friend WithEvents FIdAgrupacion As DevExpress.XtraPivotGrid.PivotGridField

End Class
