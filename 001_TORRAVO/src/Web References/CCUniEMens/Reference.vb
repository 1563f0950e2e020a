Namespace CCUniEMens
    ''' <summary>SKELETON: da completare.</summary>
    Public Class WS_UniEMensCC
        Public Function CarContrAziendeHost(ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Throw New NotImplementedException()
        End Function
        Public Function CarContrAziende(ByVal ds As System.Data.DataSet) As System.Data.DataSet
            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
