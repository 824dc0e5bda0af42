Imports System.Reflection
Imports DevExpress.XtraPivotGrid
Imports LORVAVEX.MINETRA.Satelites.AuditaNet.WinForms
Imports LORVAVEX.MINETRA.WinForms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One of the controls in the form that hosts it, as a host program puts it there.</summary>
Friend NotInheritable Class Host
    Implements IDisposable

    Public ReadOnly Form As New eBookGeneralRibbonForm With {.Size = New Size(1000, 700)}
    Public ReadOnly Control As Object

    Public Sub New(kind As Type)
        Control = Activator.CreateInstance(kind)
        Control.Dock = DockStyle.Fill
        Form.Controls.Add(Control)
    End Sub

    Public ReadOnly Property Pivot As PivotGridControl
        Get
            Return Control.pivot
        End Get
    End Property

    Public Function Part(name As String) As Object
        Return CType(Control, Control).Controls.Find(name, True).Single()
    End Function

    ''' <summary>The rows behind the cells of the table, by its grouping field names for the control.</summary>
    Public Function Table() As DataTable
        Dim general As Boolean = TypeOf Control Is CTRL_GeneralAgrupaciones
        Dim result As New DataTable()
        For Each name As String In If(general, "CatTematica TipoGasto Perspectiva TipoEvaluacion AgrupacionId CancelAdmin", "Acreedor Nomina CodigoContrato Servicio IdAgrupacion Subtotal").Split(" "c)
            result.Columns.Add(name)
        Next
        result.Columns(4).DataType = GetType(Integer)
        result.Columns(5).DataType = GetType(Decimal)
        result.Columns.Add("Cantidad", GetType(Integer))
        result.Rows.Add("A", "G1", "P", "E", 5, -1000D, 1)
        result.Rows.Add("A", "G1", "P", "E", 8, -300D, 1)
        result.Rows.Add("A", "G1", "P", "E", 5, 65.5D, 1)
        result.Rows.Add("A", "G1", "P", "E", DBNull.Value, 0D, 1)
        result.Rows.Add("B", "G1", "P", "E", 7, 50D, 1)
        result.Rows.Add("A", "G2", "P", "E", 9, 0.25D, 1)
        Return result
    End Function

    ''' <summary>Paints the pivot and gives, cell by cell, its value, text and colour.</summary>
    Public Function PaintCells() As List(Of Tuple(Of Object, String, Color))
        Dim cells As New List(Of Tuple(Of Object, String, Color))
        Dim text As String = Nothing
        AddHandler Pivot.CustomCellDisplayText, Sub(s As Object, e As PivotCellDisplayTextEventArgs) text = e.DisplayText
        AddHandler Pivot.CustomDrawCell, Sub(s As Object, e As PivotCustomDrawCellEventArgs) cells.Add(Tuple.Create(e.Value, text, e.Appearance.ForeColor))
        Using bitmap As New Bitmap(Pivot.Width, Pivot.Height)
            Pivot.DrawToBitmap(bitmap, New Rectangle(Point.Empty, bitmap.Size))
        End Using
        Return cells
    End Function

    ''' <summary>Senders of the control's FocuserRowChanged from now on.</summary>
    Public Function FocuserRowChangedSenders() As List(Of Object)
        Dim senders As New List(Of Object)
        If TypeOf Control Is CTRL_GeneralAgrupaciones Then
            AddHandler CType(Control, CTRL_GeneralAgrupaciones).FocuserRowChanged, Sub(s, e) senders.Add(s)
        Else
            AddHandler CType(Control, CTRL_GeneralAgrupaciones_AltoVolumen).FocuserRowChanged, Sub(s, e) senders.Add(s)
        End If
        Return senders
    End Function

    ''' <summary>A left mouse button event on the pivot at a point of its grid: 110 by 20 pixel cells behind three row header and two column header cells.</summary>
    Public Sub Mouse(eventName As String, gridColumn As Integer, gridRow As Integer)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, gridColumn * 110 + 5, gridRow * 20 + 5, 0)
        GetType(Control).GetMethod("OnMouse" & eventName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Pivot, {args})
    End Sub

    Public Sub Click(gridColumn As Integer, gridRow As Integer)
        Mouse("Down", gridColumn, gridRow)
        Mouse("Up", gridColumn, gridRow)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub
End Class
