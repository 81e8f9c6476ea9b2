''' <summary>
''' 
''' 短縮リストグループ一覧 返却クラス 
''' 
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetGroupAbbr
    '返却代入先  
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '短縮リストグループ一覧
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    <Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="GroupAbbr", Type:=GetType(parameter.CGroupAbbr))> _
    Public GroupAbbrList() As parameter.CGroupAbbr
End Class
