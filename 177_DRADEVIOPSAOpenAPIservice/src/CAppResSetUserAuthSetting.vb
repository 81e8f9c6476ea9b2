''' <summary>
''' 認証ユーザー設定設定登録  返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetUserAuthSetting
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '認証番号
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
End Class
