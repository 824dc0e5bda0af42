Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.Satelites.AuditaNet.WinForms

''' <summary>
''' Each theory runs one check against both grouping controls, and the inline data supplies the part
''' names that differ between them. Every test builds its own Host inside Using, so the form and the
''' control on it are disposed even when an assertion fails.
''' </summary>
Public Class ChartJobsTests

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "cmbTipoGrafica", "gcGrafica")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "cboGraPicoDisplayType", "ChartControl1")>
    Public Sub ChartType_PickedInTheComboChangesTheChartView(kind As Type, comboName As String, chartName As String)
        Using host As New Host(kind)
            Dim combo As ComboBoxEdit = host.Part(comboName)
            Dim chart As ChartControl = host.Part(chartName)
            ' The chart is first put into a state that the combo must overwrite. It gets an Area
            ' series and a Pie series with transparency 50, a hidden legend, and labels and
            ' crosshair left at Default. Each later assertion can then pass only if picking a
            ' chart type sets that value.
            chart.Series.Add(New Series With {.View = New AreaSeriesView()})
            chart.Series.Add(New Series With {.View = New PieSeriesView With {.Transparency = 50}})
            chart.Legend.Visible = False
            chart.SeriesTemplate.LabelsVisibility = DefaultBoolean.Default
            chart.CrosshairEnabled = DefaultBoolean.Default

            ' The combo items are joined by spaces, so this checks both which view types are
            ' offered and their order.
            Assert.Equal("Line Area RadarArea Pie Bar3D Area3D", String.Join(" ", combo.Properties.Items.Cast(Of Object)()))
            Assert.Equal(ViewType.Line, combo.EditValue)
            ' Picking Pie should swap the template view and turn labels on and the crosshair off,
            ' while the legend stays hidden.
            combo.EditValue = ViewType.Pie
            Assert.IsType(Of PieSeriesView)(chart.SeriesTemplate.View)
            Assert.False(chart.Legend.Visible)
            Assert.Equal({DefaultBoolean.True, DefaultBoolean.False}, {chart.SeriesTemplate.LabelsVisibility, chart.CrosshairEnabled})
            combo.EditValue = ViewType.Bar3D
            ' The assignment converts implicitly, so it throws if Bar3D did not leave a 3D diagram
            ' behind.
            Dim diagram As Diagram3D = chart.Diagram
            Assert.True(diagram.RuntimeRotation AndAlso diagram.RuntimeZooming AndAlso diagram.RuntimeScrolling)
            Assert.True(chart.Legend.Visible)
            ' Both existing series are read through ISupportTransparency. The expected pair 135
            ' and 0 shows that the earlier 50 on the second series is not kept. The cast throws
            ' for any view without transparency support.
            Assert.Equal({135, 0}, chart.Series.Select(Function(s) CInt(CType(s.View, ISupportTransparency).Transparency)))
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "chkDataVisible", "gcGrafica")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "chkLabelLines", "ChartControl1")>
    Public Sub Labels_CheckboxTurnsTheLabelsOnAndTheCrosshairOff(kind As Type, checkName As String, chartName As String)
        Using host As New Host(kind)
            Dim labels As CheckEdit = host.Part(checkName)
            Dim chart As ChartControl = host.Part(chartName)

            ' Unchecking first makes the later True assignment a real change, whatever state the
            ' box starts in. Labels and crosshair are expected to be opposite each other in both
            ' states.
            labels.Checked = False
            Assert.Equal({DefaultBoolean.False, DefaultBoolean.True}, {chart.SeriesTemplate.LabelsVisibility, chart.CrosshairEnabled})
            labels.Checked = True
            Assert.Equal({DefaultBoolean.True, DefaultBoolean.False}, {chart.SeriesTemplate.LabelsVisibility, chart.CrosshairEnabled})
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "chkProveerPorColumnas", "chkSoloSeleccion")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "chkAccountLevel", "chkShowPaymentResumenMesual")>
    Public Sub ChartDataOptions_FollowTheirCheckboxes(kind As Type, byColumnsName As String, selectionOnlyName As String)
        Using host As New Host(kind)
            Dim byColumns As CheckEdit = host.Part(byColumnsName)
            Dim selectionOnly As CheckEdit = host.Part(selectionOnlyName)
            Dim options = host.Pivot.OptionsChartDataSource

            ' The two boxes are set to opposite values and then swapped. This shows each option
            ' following its own box, not both following one.
            byColumns.Checked = True
            selectionOnly.Checked = False
            Assert.Equal({True, False}, {options.ProvideDataByColumns, options.SelectionOnly})
            byColumns.Checked = False
            selectionOnly.Checked = True
            Assert.Equal({False, True}, {options.ProvideDataByColumns, options.SelectionOnly})
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "SplitContainerControl2", "Panel1")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "SplitContainerControl1", "pnlEdicion")>
    Public Sub ShowGraph_TogglesTheChartPanelAndTheOptionsBarTogether(kind As Type, splitName As String, barName As String)
        Using host As New Host(kind)
            Dim split As SplitContainerControl = host.Part(splitName)
            Dim bar As Control = host.Part(barName)
            ' The form is shown because a WinForms control reports Visible as False while its
            ' parent form is hidden. Without this, both assertions would see False.
            host.Form.Show()

            ' ShowGraph toggles. The first call is expected to show the chart panel and the
            ' options bar together, and the second call hides both.
            host.Control.ShowGraph()
            Assert.Equal({True, True}, {split.Panel2.Visible, bar.Visible})
            host.Control.ShowGraph()
            Assert.Equal({False, False}, {split.Panel2.Visible, bar.Visible})
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "SplitContainerControl2", "PivotGridField15 PivotGridField21 PivotGridField_Mes PivotGridField26")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "SplitContainerControl1", "FTipoAcreedor FValorDescuento FValorIva FIdAgrupacion")>
    Public Sub IsResumenAnual_FalseLeavesOnlyThePivotOfTheSummary(kind As Type, splitName As String, hiddenFields As String)
        Using host As New Host(kind)
            Dim split As SplitContainerControl = host.Part(splitName)
            Dim pivot = host.Pivot

            ' True is set first to establish the full layout: Panel2 alive and multi-select on.
            ' The False assignment is then a real change.
            host.Control.IsResumenAnual = True
            Assert.False(split.Panel2.IsDisposed)
            Assert.True(pivot.OptionsSelection.MultiSelect)
            host.Control.IsResumenAnual = False

            ' The hidden fields are listed in the pivot's own field order, so the expected string
            ' depends on that order.
            Assert.Equal(hiddenFields, String.Join(" ", pivot.Fields.Where(Function(f) Not f.Visible).Select(Function(f) f.Name)))
            Dim customization = pivot.OptionsCustomization
            ' The five flags are combined with Or, so any single customization left allowed fails
            ' the check.
            Assert.False(customization.AllowCustomizationForm Or customization.AllowEdit Or customization.AllowDrag Or customization.AllowDragInCustomizationForm Or customization.AllowFilter)
            Assert.False(pivot.OptionsSelection.MultiSelect)
            Assert.Equal(1, pivot.OptionsSelection.MaxHeight)
            Assert.False(pivot.OptionsChartDataSource.SelectionOnly)
            ' Panel2 must be disposed, not merely hidden. The split then fills the control, with
            ' Panel1 taking its whole client area.
            Assert.True(split.Panel2.IsDisposed)
            Assert.Equal(DockStyle.Fill, split.Dock)
            Assert.Equal(split.ClientRectangle, split.Panel1.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub ShowTaxesResumenMensual_TrueShowsTheTaxesInsteadOfTheCreditor()
        Using host As New Host(GetType(CTRL_GeneralAgrupaciones_AltoVolumen))
            Dim fields = host.Pivot.Fields
            ' Every FValor field is hidden first, so the False case starts from a state where the
            ' taxes are not shown.
            For Each field In fields.Where(Function(f) f.Name.StartsWith("FValor"))
                field.Visible = False
            Next
            ' The lambda is evaluated at each call, so it reads visibility after each assignment.
            ' FNomina and FCodigoContrato are excluded because this test does not judge them.
            Dim visible = Function() String.Join(" ", fields.Where(Function(f) f.Visible AndAlso f.Name <> "FNomina" AndAlso f.Name <> "FCodigoContrato").Select(Function(f) f.Name))

            host.Control.showTaxesResumenMensual = False
            Assert.Equal("FTipoAcreedor FSubTotal FCantidad FNombreTipoDoc", visible())
            host.Control.showTaxesResumenMensual = True
            ' True hides FTipoAcreedor and shows both tax fields, which come last in field order.
            Assert.Equal("FSubTotal FCantidad FNombreTipoDoc FValorDescuento FValorIva", visible())
        End Using
    End Sub

End Class
