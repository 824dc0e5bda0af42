Imports LORVAVEX.MINETRA.Satelites.AuditaNet.WinForms

Public Class PivotJobsTests

    <Theory>
    <InlineData(GetType(CTRL_GeneralAgrupaciones))>
    <InlineData(GetType(CTRL_GeneralAgrupaciones_AltoVolumen))>
    Public Sub Load_LaysOutTheTableAndGivesTheGroupingIdsBehindTheFocusedCell(kind As Type)
        Using host As New Host(kind)
            Dim senders As List(Of Object) = host.FocuserRowChangedSenders()
            host.Control.LoadPivotGridData(host.Table())

            Dim values = host.PaintCells().Select(Function(c) c.Item1)
            host.Control.FocusedCellChanged()

            Dim sums As Object() = If(kind Is GetType(CTRL_GeneralAgrupaciones),
                New Object() {-1234.5D, -1234.5D, 50D, 50D, 0.25D, 0.25D, Nothing, Nothing},
                New Object() {4D, -1234.5D, 1D, 50D, 1D, 0.25D, Nothing, Nothing})
            Assert.Equal(sums, values)
            Assert.Equal({5, 8}, host.Control.AgrupacionIdList)
            Assert.Equal({host.Control}, senders)
        End Using
    End Sub

End Class
