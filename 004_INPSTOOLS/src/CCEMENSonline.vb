''' <summary>SKELETON: da completare.</summary>
Public Class CCEMENSonline
    Public Function CCEmens(ByVal Matr As String, ByVal AnnoMeseGiorno As Integer) As CarContrEMens
        Throw New NotImplementedException()
    End Function
End Class

Public Class CCEMENSonline_Int
    Public Function CCEmens(ByVal Matr As String, ByVal AnnoMeseGiorno As Integer) As CarContrEMens
        Throw New NotImplementedException()
    End Function
End Class

Public Class CarContrEMens
    Public CSC As String
    Public StringaCA As String
    Public TipoCessazione As Integer
End Class

Public Enum TipoCessazioneAttuale
    _CessazioneDefArchiv = 3
End Enum
