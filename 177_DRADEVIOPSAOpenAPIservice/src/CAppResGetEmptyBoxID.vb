''' <summary>
''' 
''' 空ボックス取得 返却クラス 
''' 
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetEmptyBoxID
    '返却代入先
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '空ボックス
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public BoxID As String
End Class
