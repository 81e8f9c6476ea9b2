' XML-serializable fault message: CFault maps to the root element "Fault" and holds a fault code,
' a fault string and a detail that wraps a CResult.
Imports System.Xml.Serialization

Namespace Data
    <XmlRoot("Fault")>
    Public Class CFault
        Public faultcode As String
        Public faultstring As String
        Public detail As New CDetail
    End Class

    Public Class CDetail
        Public Result As New CResult
    End Class

    Public Class CResult
        Public ResultInfo As String
        Public FaultRequest As String
        Public ErrorDetails As String
        Public ErrorDescription As String
    End Class
End Namespace
