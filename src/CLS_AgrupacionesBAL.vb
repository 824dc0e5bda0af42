Namespace Global.LORVAVEX.MINETRA.Satelites.Guardata.Core.BusinessLayer

    ''' <summary>
    ''' Business layer of the groupings (Agrupaciones). The controls create one for their host.
    ''' </summary>
    Public Class CLS_AgrupacionesBAL
    End Class

End Namespace
