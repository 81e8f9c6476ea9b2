' Pairs one XmlSchema object with an ArrayList of child entries, and both can be read and replaced
' through properties.
Imports System.Xml.Serialization
Imports System.Xml.Schema


Namespace DataCheck

Public Class CSchema

#Region " メンバ変数 "
    Private myXmlSchema As XmlSchema
    ''' <summary>
    ''' The constructor starts this as an empty list, so Schemas can be used at once; the setter
    ''' stores the caller's own list instance, and it can also store Nothing.
    ''' </summary>
    Private mySchemas As ArrayList
#End Region

#Region " パブリックメソッド "
    Public Sub New()
        '初期化処理
        mySchemas = New ArrayList
    End Sub

    Public Property SchemaElement() As XmlSchema
        Set(ByVal Value As XmlSchema)
            myXmlSchema = Value
        End Set
        Get
            Return myXmlSchema
        End Get
    End Property

    Public Property Schemas() As ArrayList
        Set(ByVal Value As ArrayList)
            mySchemas = Value
        End Set
        Get
            Return mySchemas
        End Get
    End Property
#End Region
End Class
End Namespace
