Imports System.Globalization
Imports System.Threading
Imports DevExpress.XtraPivotGrid
Imports LORVAVEX.MINETRA.Satelites.AuditaNet.WinForms

''' <summary>
''' Most tests load Host.Table and compare the painted cells. That table has four A/G1 rows (ids 5,
''' 8, 5 and null), one B/G1 row and one A/G2 row.
''' </summary>
Public Class PivotJobsTests

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones))>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen))>
    Public Sub Load_LaysOutTheTableAndGivesTheGroupingIdsBehindTheFocusedCell(kind As Type)
        Using host As New Host(kind)
            ' The handler is attached before loading, so events raised by the load or by
            ' FocusedCellChanged are all captured.
            Dim senders As List(Of Object) = host.FocuserRowChangedSenders()
            host.Control.LoadPivotGridData(host.Table())

            Dim values = host.PaintCells().Select(Function(c) c.Item1)
            host.Control.FocusedCellChanged()

            ' Worked sums: A/G1 gives -1000 - 300 + 65.5 + 0 = -1234.5, B gives 50 and A/G2 gives
            ' 0.25. The second control also shows a Cantidad count before each sum (4, 1, 1).
            Dim sums As Object() = If(kind Is GetType(CTRL_GeneralAgrupaciones),
                New Object() {-1234.5D, -1234.5D, 50D, 50D, 0.25D, 0.25D, Nothing, Nothing},
                New Object() {4D, -1234.5D, 1D, 50D, 1D, 0.25D, Nothing, Nothing})
            Assert.Equal(sums, values)
            ' The A/G1 ids 5, 8, 5 and null are expected to come back as {5, 8}, with the
            ' duplicate and the null dropped.
            Assert.Equal({5, 8}, host.Control.AgrupacionIdList)
            ' Exactly one event is expected, and its sender is the control itself rather than the
            ' pivot.
            Assert.Equal({host.Control}, senders)
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "CancelAdmin", "Parametros indicados")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "Subtotal", "al cargar los datos")>
    Public Sub Load_OfTextInADataColumnFailsWithItsCause(kind As Type, dataField As String, phrase As String)
        Using host As New Host(kind)
            host.Form.Show()
            Dim table As New DataTable()
            table.Columns.Add(dataField)
            table.Rows.Add("abc")

            ' Assert.Throws requires the exact type Exception, not a subclass.
            Dim failure As Exception = Assert.Throws(Of Exception)(Sub() host.Control.LoadPivotGridData(table))
            ' Pending paint and window messages are flushed, so the checks below run after any
            ' work the failed load left queued.
            host.Form.Refresh()
            Application.DoEvents()

            Assert.Contains("""abc""", failure.Message)
            Assert.Contains(phrase, failure.Message)
            Assert.False(host.Form.IsDisposed)
            ' A good load after the failure must still paint cells, which shows the control stays
            ' usable.
            host.Control.LoadPivotGridData(host.Table())
            Assert.NotEmpty(host.PaintCells())
        End Using
    End Sub

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "-$1,234.50|-$1,234.50|$50.00|$50.00|$.25|$.25||")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "-$1,234.50|-$1,234.50|-123,450.00 %|$50.00|$50.00|5,000.00 %|$.25|$.25|25.00 %|||", "CancelAdminPorc")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "4|-$1,234.50|1|$50.00|1|$.25||")>
    Public Sub CellText_OfTheAmountsIsCurrencyWithAMinusSign(kind As Type, texts As String, Optional addedDataCaption As String = Nothing)
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' en-US fixes the currency symbol, separators and negative sign. Finally restores the
        ' thread's culture even when an assertion fails.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            Using host As New Host(kind)
                ' The added field reads CancelAdmin as a third data column. Its expected percent
                ' text multiplies by 100, so -1234.5 becomes -123,450.00 %.
                If addedDataCaption IsNot Nothing Then host.Pivot.Fields.Add(New PivotGridField With {.Caption = addedDataCaption, .FieldName = "CancelAdmin", .Area = PivotArea.DataArea, .AreaIndex = 2})
                host.Control.LoadPivotGridData(host.Table())

                Assert.Equal(texts, String.Join("|", host.PaintCells().Select(Function(c) c.Item2)))
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones), "RR------")>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen), "-R------")>
    Public Sub CellColour_OfNegativeAmountsIsRed(kind As Type, colours As String)
        Using host As New Host(kind)
            host.Control.LoadPivotGridData(host.Table())

            ' Each cell maps to R for red, - for the pivot's own fore colour, and ? for anything
            ' else. Only the -1234.5 amounts are expected red.
            Dim painted = host.PaintCells().Select(Function(c) If(c.Item3 = Color.Red, "R", If(c.Item3 = host.Pivot.ForeColor, "-", "?")))
            Assert.Equal(colours, String.Concat(painted))
        End Using
    End Sub

    <Fact>
    Public Sub GroupingIds_OfCTRL_GeneralAgrupacionesFollowLeftClicksOnCellsAndRowHeaders()
        Using host As New Host(GetType(CTRL_GeneralAgrupaciones))
            Dim senders As List(Of Object) = host.FocuserRowChangedSenders()
            host.Control.LoadPivotGridData(host.Table())

            ' Host.Click turns grid cell (3, 3) into pixel (335, 65). The id expected there, 9,
            ' belongs to the A/G2 row.
            host.Click(3, 3)
            Assert.Equal({9}, host.Control.AgrupacionIdList)
            host.Click(0, 2)
            Assert.Equal({5, 8}, host.Control.AgrupacionIdList)
            ' A lone mouse down, a click and a click on the top header row all leave the ids at
            ' {5, 8}. Only two events are raised, both sent by the pivot.
            host.Mouse("Down", 5, 2)
            host.Click(5, 3)
            host.Click(3, 0)

            Assert.Equal({5, 8}, host.Control.AgrupacionIdList)
            Assert.Equal({host.Pivot, host.Pivot}, senders)
        End Using
    End Sub

    <Fact>
    Public Sub GroupingIds_OfCTRL_GeneralAgrupaciones_AltoVolumenFollowEveryFocusChange()
        Using host As New Host(GetType(CTRL_GeneralAgrupaciones_AltoVolumen))
            Dim senders As List(Of Object) = host.FocuserRowChangedSenders()
            host.Control.LoadPivotGridData(host.Table())

            ' Two mouse downs without a mouse up are expected to yield the id 9 and exactly one
            ' event, sent by the pivot.
            host.Mouse("Down", 3, 3)
            host.Mouse("Down", 5, 3)

            Assert.Equal({9}, host.Control.AgrupacionIdList)
            Assert.Equal({host.Pivot}, senders)
        End Using
    End Sub

    <Fact>
    Public Sub StatusLine_IsClearedByEveryLoadOfCTRL_GeneralAgrupaciones_AltoVolumen()
        Using host As New Host(GetType(CTRL_GeneralAgrupaciones_AltoVolumen))
            ' The status label belongs to the form, not to the control, so the search starts at
            ' the form.
            Dim statusLine As Control = host.Form.Controls.Find("lblProgramMessage", True).Single()
            Dim badTable As New DataTable()
            badTable.Columns.Add("Subtotal")
            badTable.Rows.Add("abc")

            ' The message is set again before each load, so each check proves that this load
            ' cleared it. ThrowsAny accepts any exception subclass.
            host.Form.SetProgramMessage("Cargando")
            host.Control.LoadPivotGridData(host.Table())
            Assert.Equal("", statusLine.Text)
            host.Form.SetProgramMessage("Cargando")
            Assert.ThrowsAny(Of Exception)(Sub() host.Control.LoadPivotGridData(badTable))
            Assert.Equal("", statusLine.Text)
        End Using
    End Sub

End Class
