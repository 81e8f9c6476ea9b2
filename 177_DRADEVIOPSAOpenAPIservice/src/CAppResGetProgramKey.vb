''' <summary>
''' 
''' プログラムキー取得 返却クラス 
''' 
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetProgramKey
    '返却代入先  
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()

    '2010.07.21 for Ver4.0 start --- 
    '要求情報
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    '2010.07.21 for Ver4.0 end ---
    ' プログラムキーリスト  
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    <Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="ProgramKey", Type:=GetType(parameter.CProgramKey))> _
    Public ProgramKeyList() As parameter.CProgramKey

    ''' <summary>
    ''' These entries use the same CProgramKey type as ProgramKeyList but are written as
    ''' SendTemporary elements inside a SendTemporaryList wrapper. With no initializer the array
    ''' stays Nothing and the whole wrapper is left out; assigning an empty array instead produces
    ''' an empty wrapper.
    ''' </summary>
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    <Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="SendTemporary", Type:=GetType(parameter.CProgramKey))> _
    Public SendTemporaryList() As parameter.CProgramKey

End Class
