''' <summary>
''' 認証カウンター設定 返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetAuthCounter
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '認証ユーザー種別
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthUserType As String
    '認証番号
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
End Class
