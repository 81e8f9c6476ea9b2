' Plain data classes for XML serialization of a fault message: the root element is named Fault and
' holds a code, a text and a detail, whose result carries four text fields.
Imports System.Security.Cryptography
Imports DRADEVIO.OpenAPISDK.BaseLayer.Util

Namespace Data

    Public Class CDetail
        Public Result As New CResult
    End Class
    ''' <summary>
    ''' The XmlRoot attribute names the serialized root Fault instead of the class name. The
    ''' lower-case field names therefore map directly to element names.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("Fault")> _
    Public Class CFault
        Public faultcode As String
        Public faultstring As String
        Public detail As New CDetail
    End Class


    Public Class CResult
        Public ResultInfo As String
        Public FaultRequest As String
        Public ErrorDetails As String
        Public ErrorDescription As String
    End Class

End Namespace
