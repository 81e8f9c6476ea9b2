''' <summary>
''' 管理者パスワードセット  返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetAdminPassword
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
End Class
