Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Copy
''' </summary>
Public Class CCopy

    ''' <summary>
    ''' Auto Sort
    ''' </summary>
    <XmlElement(ElementName:="AutoSort", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AutoSort As Boolean

    ''' <summary>
    ''' Offset Between Jobs
    ''' </summary>
    <XmlElement(ElementName:="OffsetBetweenJobs", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public OffsetBetweenJobs As Boolean

    ''' <summary>
    ''' ATS APS For Tray1
    ''' </summary>
    <XmlElement(ElementName:="AtsApsForTray_1", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AtsApsForTray_1 As Boolean

    ''' <summary>
    ''' ATS APS For Tray2
    ''' </summary>
    <XmlElement(ElementName:="AtsApsForTray_2", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AtsApsForTray_2 As Boolean

    ''' <summary>
    ''' ATS APS For Tray3
    ''' </summary>
    <XmlElement(ElementName:="AtsApsForTray_3", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AtsApsForTray_3 As Boolean

    ''' <summary>
    ''' ATS APS For Tray4
    ''' </summary>
    <XmlElement(ElementName:="AtsApsForTray_4", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AtsApsForTray_4 As Boolean

    ''' <summary>
    ''' ATS APS For Tray5
    ''' </summary>
    <XmlElement(ElementName:="AtsApsForTray_5", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AtsApsForTray_5 As Boolean

    ''' <summary>
    ''' ATS APS For Mpt Tray
    ''' </summary>
    <XmlElement(ElementName:="AtsApsManual", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AtsApsManual As Boolean

    ''' <summary>
    ''' ATS At user select tray
    ''' </summary>
    <XmlElement(ElementName:="AtsAtUserSelectTray", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AtsAtUserSelectTray As Boolean

    ''' <summary>
    ''' Tray Priority
    ''' </summary>
    <XmlArrayItem(ElementName:="TrayPriority", Type:=GetType(String), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TaskPriorityList As CTaskPriorityCollection = New CTaskPriorityCollection

    ''' <summary>
    ''' Enable Aps/Ats At Scaling
    ''' </summary>
    <XmlElement(ElementName:="ApsAtScaling", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ApsAtScaling As Boolean

    ''' <summary>
    ''' Alternate Feed
    ''' </summary>
    <XmlElement(ElementName:="AlternateFeed", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AlternateFeed As Boolean

End Class
End Namespace
