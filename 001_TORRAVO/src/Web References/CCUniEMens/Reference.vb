'------------------------------------------------------------------------------
' CCUniEMens web reference: SOAP client of the contribution characteristics service.
' The address is read from the "TORRAVO.CCUniEMens.WS_UniEMensCC" setting in App.config.
'------------------------------------------------------------------------------
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description

Namespace CCUniEMens

    ''' <summary>
    ''' The binding name and the urn:CCUniEMens namespace, together with the attribute on each
    ''' method, are what SoapHttpClientProtocol uses to build the SOAP envelope for every call.
    ''' </summary>
    <WebServiceBinding(Name:="WS_UniEMensCCSoap", [Namespace]:="urn:CCUniEMens")> _
    Public Class WS_UniEMensCC
        Inherits SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            ' The address is read once, when the client is created, so an instance keeps it unless
            ' Url is set again.
            Me.Url = System.Configuration.ConfigurationManager.AppSettings("TORRAVO.CCUniEMens.WS_UniEMensCC")
        End Sub

        ''' <summary>
        ''' With document/literal wrapped style, the DataSet goes inside a CarContrAziendeHost
        ''' element in urn:CCUniEMens, and the first URI becomes the SOAPAction header.
        ''' </summary>
        <SoapDocumentMethod("urn:CCUniEMens/CarContrAziendeHost", RequestNamespace:="urn:CCUniEMens", ResponseNamespace:="urn:CCUniEMens", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Function CarContrAziendeHost(ByVal ds As System.Data.DataSet) As System.Data.DataSet
            ' Invoke serializes ds, posts it to Url and returns the response parts in order;
            ' results(0) is the returned DataSet.
            Dim results() As Object = Me.Invoke("CarContrAziendeHost", New Object() {ds})
            Return CType(results(0), System.Data.DataSet)
        End Function

        <SoapDocumentMethod("urn:CCUniEMens/CarContrAziende", RequestNamespace:="urn:CCUniEMens", ResponseNamespace:="urn:CCUniEMens", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Function CarContrAziende(ByVal ds As System.Data.DataSet) As System.Data.DataSet
            ' This works like CarContrAziendeHost: only the operation name and the SOAPAction
            ' differ.
            Dim results() As Object = Me.Invoke("CarContrAziende", New Object() {ds})
            Return CType(results(0), System.Data.DataSet)
        End Function

    End Class

End Namespace
