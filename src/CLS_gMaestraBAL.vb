Namespace Global.LORVAVEX.MINETRA.Satelites.Guardata.Core.BusinessLayer

    ''' <summary>
    ''' Business layer of the general master (gMaestra). The controls create one for their host.
    ''' </summary>
    Public Class CLS_gMaestraBAL
    End Class

End Namespace
