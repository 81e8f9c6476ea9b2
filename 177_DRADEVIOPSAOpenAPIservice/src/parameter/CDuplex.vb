Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    ''' <summary>
    ''' Duplex 
    ''' </summary>
    Public Class CDuplex

        ''' <summary>
        ''' Whether duplex be installed
        ''' </summary>
        <XmlElement(ElementName:="Installed", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Installed As Boolean

        ''' <summary>
        ''' Duplex type
        ''' </summary>
        <XmlElement(ElementName:="Type", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String

    End Class

End Namespace
