''' <summary>
''' Reply to a permanent setting update with the same shape: Result is always written, and
''' RequestItem only when it is set.
''' </summary>
Public Class CAppResSetDevicePermanentSetting

    <Xml.Serialization.XmlElement(ElementName:="Result", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult

    '2010.08.31 for Ver4.0 start --- 
    <Xml.Serialization.XmlElement(ElementName:="RequestItem", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    '2010.08.31 for Ver4.0 end ---

End Class
