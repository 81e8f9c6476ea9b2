''' <summary>
''' 
''' プログラムキー設定 返却クラス 
''' 
''' </summary>
''' <remarks></remarks>
Public Class CAppResSetProgramKey
    '返却代入先  
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()

    '2010.07.21 for Ver4.0 start --- 
    '要求情報
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    '2010.07.21 for Ver4.0 end ---

    ' キー番号    
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public KeyNo As String

End Class
