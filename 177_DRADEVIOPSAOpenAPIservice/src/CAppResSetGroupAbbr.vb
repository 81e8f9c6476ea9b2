''' <summary>
''' 短縮リストグループ設定	 返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetGroupAbbr
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()

    '短縮リストグループ設定  
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public GroupAbbrNo As String
End Class
