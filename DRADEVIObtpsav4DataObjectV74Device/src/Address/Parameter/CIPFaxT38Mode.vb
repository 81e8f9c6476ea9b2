Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' IP fax (T.38) destination (CAddressInfo.IPFaxT38). The SdkLib keeps the branch that
    ''' TransmissionMethod names ("DirectMethod", else the SIP server) and drops the other (sets it
    ''' to Nothing) before it sends an entry. No version holds the branches' contents, so each is
    ''' kept as its text; a dropped branch is left out of the XML.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CIPFaxT38Mode

        Public Property TransmissionMethod() As String = ""
        Public Property DirectMethod() As String = ""
        Public Property SipServerMethod() As String = ""

        Public Function Copy() As CIPFaxT38Mode
            Return New CIPFaxT38Mode With {.TransmissionMethod = TransmissionMethod, _
                                           .DirectMethod = DirectMethod, _
                                           .SipServerMethod = SipServerMethod}
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIPFaxT38Mode) As Boolean
            Return String.Equals(TransmissionMethod, objInfo.TransmissionMethod) AndAlso _
                   String.Equals(DirectMethod, objInfo.DirectMethod) AndAlso _
                   String.Equals(SipServerMethod, objInfo.SipServerMethod)
        End Function

    End Class

End Namespace
