Namespace Global.Validatore_UNIEMENS

    ''' <summary>
    ''' Tipo dichiarato da Util_ListaQB; nessun membro e' usato.
    ''' </summary>
    Public Class Util_DateTime
    End Class

End Namespace
