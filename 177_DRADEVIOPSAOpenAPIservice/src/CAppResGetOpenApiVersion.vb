''' <summary>
''' 
''' OpenApi バージョン取得 返却クラス 
''' 
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetOpenApiVersion
    '返却代入先  
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    'バージョン
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Version As Header.Version
End Class
