Imports LORVAVEX.MINETRA.Satelites.AuditaNet.WinForms
Imports LORVAVEX.MINETRA.WinForms

''' <summary>
''' Opens a form holding both controls, loaded from the DataSet XML file named on the command line:
''' its first table for CTRL_GeneralAgrupaciones, its second for CTRL_GeneralAgrupaciones_AltoVolumen.
''' The status line shows the grouping ids behind the focused cell.
''' </summary>
Module Program

    <STAThread>
    Sub Main(args As String())
        Dim data As New DataSet()
        data.ReadXml(args(0))

        Dim form As New eBookGeneralRibbonForm With {.Text = "AuditaNet", .Size = New Size(820, 860)}
        Dim general As New CTRL_GeneralAgrupaciones With {.Dock = DockStyle.Fill}
        Dim altoVolumen As New CTRL_GeneralAgrupaciones_AltoVolumen With {.Dock = DockStyle.Fill}
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal, .SplitterDistance = 400}
        split.Panel1.Controls.Add(general)
        split.Panel2.Controls.Add(altoVolumen)
        form.Controls.Add(split)
        split.BringToFront()

        general.LoadPivotGridData(data.Tables(0))
        altoVolumen.LoadPivotGridData(data.Tables(1))
        general.ShowGraph()
        altoVolumen.ShowGraph()
        AddHandler general.FocuserRowChanged, Sub(sender, e) form.SetProgramMessage("Agrupaciones: " & String.Join(", ", general.AgrupacionIdList))
        AddHandler altoVolumen.FocuserRowChanged, Sub(sender, e) form.SetProgramMessage("Agrupaciones: " & String.Join(", ", altoVolumen.AgrupacionIdList))

        Application.Run(form)
    End Sub

End Module
