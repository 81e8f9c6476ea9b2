''' <summary>
''' 短縮リストセット  返却クラス 
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetAbbr
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '短縮リスト番号
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AbbrNo As String        '短縮番号 
End Class
