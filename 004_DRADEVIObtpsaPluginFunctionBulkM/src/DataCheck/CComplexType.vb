' Pairs one XmlSchemaComplexType with an ArrayList of schemas in a plain holder whose getters
' return the stored references and whose setters replace them.
Namespace DataCheck

    Public Class CComplexType
        Private myXmlSchemaComplexType As Global.System.Xml.Schema.XmlSchemaComplexType
        ''' <summary>
        ''' Starts as an empty list rather than Nothing, so callers can add to Schemas at once
        ''' unless someone sets it to Nothing.
        ''' </summary>
        Private mySchemas As New System.Collections.ArrayList

        Public Sub New()
        End Sub
        Public Property SchemaComplexType() As System.Xml.Schema.XmlSchemaComplexType
            Get
                Return Me.myXmlSchemaComplexType
            End Get
            Set(ByVal value As System.Xml.Schema.XmlSchemaComplexType)
                Me.myXmlSchemaComplexType = value
            End Set
        End Property
        Public Property Schemas() As System.Collections.ArrayList
            Get
                Return Me.mySchemas
            End Get
            Set(ByVal value As System.Collections.ArrayList)
                Me.mySchemas = value
            End Set
        End Property
    End Class

End Namespace
