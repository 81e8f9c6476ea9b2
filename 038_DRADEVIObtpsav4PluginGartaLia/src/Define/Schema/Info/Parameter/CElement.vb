Imports System.Collections
Imports System.Xml.Schema

Namespace Define.Schema.Info.Parameter
''' <summary>
''' Element情報クラス
''' </summary>
''' <remarks></remarks>
Public Class CElement
    ''' <summary>XmlSchemaElement型</summary>
    Private myXmlSchemaElement As XmlSchemaElement
    ''' <summary>CSchema型</summary>
    Private mySchemas As ArrayList

    ''' <summary>
    ''' XmlSchemaElement型プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SchemaElement() As XmlSchemaElement
        Get
            Return myXmlSchemaElement
        End Get
        Set(ByVal Value As XmlSchemaElement)
            myXmlSchemaElement = Value
        End Set
    End Property

    ''' <summary>
    ''' CSchema型プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Schemas() As ArrayList
        Get
            ' Holds the CComplexType wrappers of this element's type, filled by
            ' CDescriptionDataInfo. An empty list marks an element with no complex type.
            Return mySchemas
        End Get
        Set(ByVal Value As ArrayList)
            mySchemas = Value
        End Set
    End Property

    ''' <summary>
    ''' CElement コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' The list starts empty rather than Nothing, so Count can be read without a check.
        Me.mySchemas = New ArrayList()
    End Sub

End Class
End Namespace
