''' <summary>
''' 認証情報参照  返却クラス
''' </summary>
''' <remarks></remarks>
<Xml.Serialization.SoapType([Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppResGetUserAuthSetting
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '認証ユーザー設定リスト
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    <Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="AuthUserSetting", Type:=GetType(parameter.CAuthUserSetting))> _
    Public AuthUserSettingList() As parameter.CAuthUserSetting
End Class
