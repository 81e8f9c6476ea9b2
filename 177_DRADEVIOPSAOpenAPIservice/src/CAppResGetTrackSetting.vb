''' <summary>
''' 部門管理設定情報参照  返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetTrackSetting
    '返却結果コード
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()

    '2010.07.21 for Ver4.0 start --- 
    '要求情報
    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    '2010.07.21 for Ver4.0 end ---

    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
     Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="Track", Type:=GetType(parameter.CTrack))> _
    Public TrackList() As parameter.CTrack = New parameter.CTrack() {}   '部門リスト
    '部門管理リスト


    '2010.07.21 for Ver4.0 start --- 

    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackSetting As Boolean                  '部門管理
    '部門管理


    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public NumberOfTrack As Integer                '登録部門数
    '登録部門数
    '2010.07.21 for Ver4.0 end ---

End Class
