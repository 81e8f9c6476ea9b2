' Request bodies that XmlSerializer turns into XML, each public field or property becoming one
' child element written without a namespace qualifier. Nested parameter objects are created with
' New, so their elements appear even when the caller never fills them. CAppReqSetProgramKey is the
' only class with logic: its RequestItem setter decides which of its two key objects is kept for
' serialization.
Imports System.Xml
Imports System.Xml.Serialization

Public Class CAppReqSetTrackSetting
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AdminPassword As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TrackSetting As Boolean
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Track As New parameter.CTrack
End Class

Public Class CAppReqSetGroupAbbr
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public Entry As Boolean
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public GroupAbbrNo As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Name As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SendGroup As String
    ''' <summary>
    ''' Strings in the list are written as AbbrNo items and Integers as ArraySize items, all inside
    ''' one AbbrNoList element; XmlSerializer raises an error for an item of any other type.
    ''' </summary>
    <XmlArray(ElementName:="AbbrNoList", Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="AbbrNo", Type:=GetType(String), Form:=Schema.XmlSchemaForm.Unqualified), XmlArrayItem(ElementName:="ArraySize", Type:=GetType(Integer), Form:=Schema.XmlSchemaForm.Unqualified)> _
   Public AbbrNoList As New ArrayList
End Class
Public Class CAppReqSetProgramKey
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public ProgramKey As New parameter.CProgramKey
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SendTemporary As New parameter.CProgramKey
    ''' <summary>
    ''' Private backing field, so XmlSerializer sees this value only through the RequestItem
    ''' property.
    ''' </summary>
    Dim strRequestItem As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Property RequestItem() As String
        Get
            Return strRequestItem
        End Get
        Set(ByVal value As String)
            ' Setting "ProgramKey" drops SendTemporary, and any other value, Nothing included,
            ' drops ProgramKey. A field set to Nothing is left out of the XML, so at most one key
            ' element is sent. Nothing restores a dropped field: setting "ProgramKey" and then
            ' "SendTemporary" leaves both fields Nothing.
            If value = "ProgramKey" Then
                SendTemporary = Nothing
            Else
                ProgramKey = Nothing
            End If
            strRequestItem = value
        End Set
    End Property
End Class
Public Class CAppReqSetUserAuthSetting

    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
     Public AuthUserSetting As New parameter.CAuthUserSetting
End Class
Public Class CAppReqSetTrackCounter
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AdminPassword As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public CopyCounterInfo As New parameter.CCounterInfo
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public PrintCounterInfo As New parameter.CCounterInfo
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ScanCounterInfo As New parameter.CScanCounterInfo
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public FaxCounterInfo As New parameter.CFaxCounterInfo
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public OtherCounterInfo As New parameter.COtherCounterInfo
End Class
