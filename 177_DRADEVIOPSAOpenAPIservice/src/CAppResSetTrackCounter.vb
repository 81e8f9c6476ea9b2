''' <summary>
''' 部門別カウンター設定  返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetTrackCounter
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '部門番号番号
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String
End Class
