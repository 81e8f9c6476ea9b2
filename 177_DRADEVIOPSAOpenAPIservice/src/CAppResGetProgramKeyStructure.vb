''' <summary>
''' 
''' プログラムキー設定内容取得 返却クラス   
''' 
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetProgramKeyStructure
    '返却代入先  
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()
    '最大包数
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public MaxProgramKey As Integer

    '最大一時送信枚数
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public MaxTemporarySend As Integer
End Class
