Imports System.IO
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template

    ''' <summary>
    ''' The setting templates of the program (Systemdata\Template\Template.xml): user, account
    ''' track, authentication, weekly timer and IP filtering templates that a device window or a
    ''' bulk function applies to a device.
    ''' </summary>
    Public Class CTemplate

        Private myFileName As String

        ''' <summary>
        ''' Apply the default user template to new users without asking.
        ''' </summary>
        Public Property UserTemplateAutoApply As Boolean = False
        ''' <summary>
        ''' Apply the default account track template to new tracks without asking.
        ''' </summary>
        Public Property TrackTemplateAutoApply As Boolean = False
        Public Property UserTemplateList As New CUserSettingTemplateCollection
        Public Property TrackTemplateList As New CTrackSettingTemplateCollection
        Public Property AuthSettingTemplateList As New CAuthSettingCollection
        Public Property WeeklyTimerTemplateList As New CWeeklyTimerTemplateCollection
        Public Property IPFilteringTemplateList As New CIPFilteringTemplateCollection
        Public Property IPv6FilteringTemplateList As New CIPv6FilteringTemplateCollection
        ''' <summary>
        ''' The user and account track templates in the V50 form, kept in the order of
        ''' UserTemplateList and TrackTemplateList: entry N is template N of the older list.
        ''' </summary>
        Public Property UserTemplateListV50 As New CUserSettingTemplateCollectionV50
        Public Property TrackTemplateListV50 As New CTrackSettingTemplateCollectionV50

        ''' <summary>
        ''' The templates of the file, or none when the file does not exist yet; Save writes them
        ''' to that file.
        ''' </summary>
        Public Shared Function CreateInstance(ByVal fileName As String) As CTemplate
            Dim result As CTemplate
            If File.Exists(fileName) Then
                Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                    result = CType(New XmlSerializer(GetType(CTemplate)).Deserialize(stream), CTemplate)
                End Using
            Else
                result = New CTemplate
            End If
            result.myFileName = fileName
            Return result
        End Function

        Public Sub Save()
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(myFileName)))
            Using stream As New FileStream(myFileName, FileMode.Create, FileAccess.Write)
                Call New XmlSerializer(GetType(CTemplate)).Serialize(stream, Me)
            End Using
        End Sub

        ''' <summary>
        ''' A copy that shares no list, template or setting with this one; it saves to the same file.
        ''' </summary>
        Public Function Copy() As CTemplate
            Dim result As CTemplate = DeepCopy(Me)
            result.myFileName = myFileName
            Return result
        End Function

        ''' <summary>
        ''' A copy of value made by writing it to XML and reading it back, so that nothing it
        ''' holds is shared.
        ''' </summary>
        Friend Shared Function DeepCopy(Of T)(ByVal value As T) As T
            Dim serializer As New XmlSerializer(value.GetType())
            Using stream As New MemoryStream
                serializer.Serialize(stream, value)
                stream.Position = 0
                Return CType(serializer.Deserialize(stream), T)
            End Using
        End Function

    End Class

    ''' <summary>
    ''' The name and flags of one template.
    ''' </summary>
    Public MustInherit Class CTemplateItem
        Public Property TemplateName As String = ""
        Public Property IsDefault As Boolean = False
        ''' <summary>
        ''' A template the program ships, which the user cannot delete.
        ''' </summary>
        Public Property IsSystemTemplate As Boolean = False
        Public Property Index As Integer = 0
    End Class

    ''' <summary>
    ''' A template with its settings (Template).
    ''' </summary>
    Public MustInherit Class CTemplateItem(Of T As New)
        Inherits CTemplateItem
        Public Property Template As New T
    End Class

    ''' <summary>
    ''' A list of templates of one kind.
    ''' </summary>
    Public MustInherit Class CTemplateCollection(Of T As CTemplateItem)
        Inherits CTypedCollection(Of T)

        ''' <summary>
        ''' Position of the first default template; 0 when none is the default.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property DefaultIndex As Integer
            Get
                For i As Integer = 0 To Count - 1
                    If Item(i).IsDefault Then Return i
                Next
                Return 0
            End Get
        End Property

        Public Function Copy() As CTemplateCollection(Of T)
            Return CTemplate.DeepCopy(Me)
        End Function

    End Class

    Public Class CUserSettingTemplate
        Inherits CTemplateItem(Of DataObject.Device.UserAuth.CUserInfo)
        Public Function Copy() As CUserSettingTemplate
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    Public Class CTrackSettingTemplate
        Inherits CTemplateItem(Of DataObject.Device.UserAuth.CTrackInfo)
        Public Function Copy() As CTrackSettingTemplate
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    ''' <summary>
    ''' The V50 templates hold their settings in their own Template property, not through
    ''' CTemplateItem(Of T): XmlSerializer names a generic base after its argument's class name
    ''' alone, which the v2 templates already use.
    ''' </summary>
    Public Class CUserSettingTemplateV50
        Inherits CTemplateItem
        Public Property Template As New v4.DataObjectV50.Device.UserAuth.CUserInfo
        Public Function Copy() As CUserSettingTemplateV50
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    Public Class CTrackSettingTemplateV50
        Inherits CTemplateItem
        Public Property Template As New v4.DataObjectV50.Device.UserAuth.CTrackInfo
        Public Function Copy() As CTrackSettingTemplateV50
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    Public Class CAuthSettingTemplate
        Inherits CTemplateItem(Of DataObject.Device.UserAuth.CAuthSetting)
        Public Function Copy() As CAuthSettingTemplate
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    Public Class CWeeklyTimerTemplate
        Inherits CTemplateItem(Of DataObject.Device.AdminSetting.Permanent.CWeeklyTimer)
        Public Function Copy() As CWeeklyTimerTemplate
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    Public Class CIPFilteringTemplate
        Inherits CTemplateItem
        Public Function Copy() As CIPFilteringTemplate
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    Public Class CIPv6FilteringTemplate
        Inherits CTemplateItem
        Public Function Copy() As CIPv6FilteringTemplate
            Return CTemplate.DeepCopy(Me)
        End Function
    End Class

    Public Class CUserSettingTemplateCollection
        Inherits CTemplateCollection(Of CUserSettingTemplate)
    End Class

    Public Class CTrackSettingTemplateCollection
        Inherits CTemplateCollection(Of CTrackSettingTemplate)
    End Class

    Public Class CUserSettingTemplateCollectionV50
        Inherits CTemplateCollection(Of CUserSettingTemplateV50)
    End Class

    Public Class CTrackSettingTemplateCollectionV50
        Inherits CTemplateCollection(Of CTrackSettingTemplateV50)
    End Class

    Public Class CAuthSettingCollection
        Inherits CTemplateCollection(Of CAuthSettingTemplate)
    End Class

    Public Class CWeeklyTimerTemplateCollection
        Inherits CTemplateCollection(Of CWeeklyTimerTemplate)
    End Class

    Public Class CIPFilteringTemplateCollection
        Inherits CTemplateCollection(Of CIPFilteringTemplate)
    End Class

    Public Class CIPv6FilteringTemplateCollection
        Inherits CTemplateCollection(Of CIPv6FilteringTemplate)
    End Class

End Namespace
