''' <summary>
''' 認証設定情報登録  返却クラス
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.SoapType([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResSetAuthSetting
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
End Class
