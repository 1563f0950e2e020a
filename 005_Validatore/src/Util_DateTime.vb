Namespace Global.Validatore_UNIEMENS

    ''' <summary>
    ''' Type declared by Util_ListaQB; no member is used.
    ''' </summary>
    Public Class Util_DateTime
    End Class

End Namespace
