''' <summary>
''' 部門管理設定登録  返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetTrackSetting
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()

    '要求情報
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String

    '部門番号
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String
End Class
