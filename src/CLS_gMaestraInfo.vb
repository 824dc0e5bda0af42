Namespace Global.LORVAVEX.MINETRA.Satelites.Guardata.Core.EntityObjects

    ''' <summary>
    ''' A record of the general master (gMaestra). The controls only keep lists of it.
    ''' </summary>
    Public Class CLS_gMaestraInfo
    End Class

End Namespace
