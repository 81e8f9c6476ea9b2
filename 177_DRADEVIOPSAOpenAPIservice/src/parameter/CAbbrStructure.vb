Namespace parameter
    ''' <summary>
    ''' 短縮リスト設定内容(最大短縮数)クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbrStructure
        '最大短縮件数
        <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MaxAbbr As Integer       'Limit of Quick Dial 
    End Class
End Namespace
