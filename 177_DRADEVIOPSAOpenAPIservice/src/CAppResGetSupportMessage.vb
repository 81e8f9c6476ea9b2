''' <summary>
''' PSA API一覧取得処理 返却クラス 
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.SoapType([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResGetSupportMessage
    '返却代入先
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '対応しているAPI数分の文字列返却
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    <Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="Api", Type:=GetType(String))> _
    Public ApiList() As String

End Class
