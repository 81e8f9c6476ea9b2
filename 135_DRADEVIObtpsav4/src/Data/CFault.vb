' Defines the XML shape of a fault reply: a root Fault element holding a code, a text and a
' detail, whose result carries four string fields.
Namespace Data
    ''' <summary>
    ''' Fault クラス
    ''' </summary>
    <Xml.Serialization.XmlRoot("Fault")> _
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
