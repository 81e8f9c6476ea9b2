''' <summary>
''' 部門別カウンター参照  返却クラス
''' </summary>
''' <remarks></remarks>
Public Class CAppResGetTrackCounterInfo

    <Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Result As parameter.CResult = New parameter.CResult()

    ''' <summary>
    ''' Because the list starts as an empty array, an empty TrackList wrapper is still written when
    ''' no Track entries are added, instead of the element being left out.
    ''' </summary>
    <Xml.Serialization.XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
     Xml.Serialization.XmlArrayItem(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="Track", Type:=GetType(parameter.CTrackCounterInfo))> _
    Public TrackList() As parameter.CTrackCounterInfo = New parameter.CTrackCounterInfo() {}   '部門リスト
End Class
