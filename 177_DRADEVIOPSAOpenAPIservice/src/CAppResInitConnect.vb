''' <summary>
''' アプリケーション認証処理  返却パラメータ
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.SoapType([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResInitConnect
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    'アプリケーションID
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public ApplicationID As String
End Class
