Namespace AdminSetting.Permanent
''' <summary>
''' This class holds the Weekly Timer settings
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(TypeName:="WeeklyTimer")> _
Public Class CWeeklyTimer

#Region "Inner enum"
    ''' <summary>
    ''' OffPowerMode used for auto-power-off/sleep mode
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum OffPowerModeEnum
        ''' <summary>
        ''' GetOffpowerMode maps ERP_AUTO_POWER_OFF and SLEEP_POWER_OFF to the first two members.
        ''' Unknown covers any other stored text, including Nothing.
        ''' </summary>
        ErPAutoPowerOff
        Sleep
        Unknown
    End Enum

#End Region

#Region "Constructors"
    Public Sub New()
        ' Stored as text. IsEnable converts it with CBool, so the value must be text CBool
        ' accepts, such as "True" or "False".
        myEnable = "False" ' Default Disable
        myWeeklyTimerSettingList = New Parameter.CWeeklyTimerSettingCollection
        ' Stores the text name through the property. The enum form is derived on demand by
        ' GetOffpowerMode.
        OffPowerMode = ERP_AUTO_POWER_OFF
        myLunchTime = New Parameter.CLunchTime
        myOverTime = New Parameter.COverTime
        myPermission = New Parameter.CPermission
        myLearningSetting = New Parameter.CLearningSetting
    End Sub

#End Region

#Region "Publish Functions"
    ''' <summary>
    ''' Make a copy this object 
    ''' </summary>
    ''' <returns>New CWeeklyTimer Object</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CWeeklyTimer
        Dim objNewObj As New CWeeklyTimer
        With objNewObj
            .Enable = Me.Enable
            .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
            ' OffPowerMode is a string, so plain assignment is enough. The nested objects go
            ' through their own Copy.
            .OffPowerMode = Me.OffPowerMode
            .LunchTime = Me.LunchTime.Copy()
            .OverTime = Me.OverTime.Copy()
            .Permission = Me.Permission.Copy()
            .LearningSetting = Me.LearningSetting.Copy()
        End With
        Return objNewObj
    End Function

    ''' <summary>
    ''' Copare this object with given object
    ''' </summary>
    ''' <param name="objInfo">Given object</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
        ' objInfo and every field of this object must be non-Nothing, OffPowerMode included. The
        ' first mismatch returns False, and text is compared case-sensitively.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then Return False
            If Not Me.OffPowerMode.Equals(.OffPowerMode) Then Return False
            If Not Me.LunchTime.Equals(.LunchTime) Then Return False
            If Not Me.OverTime.Equals(.OverTime) Then Return False
            If Not Me.Permission.Equals(.Permission) Then Return False
            If Not Me.LearningSetting.Equals(.LearningSetting) Then Return False

        End With
        Return True
    End Function

    ''' <summary>
    ''' Get Off Power mode from mode name (String)
    ''' </summary>
    ''' <returns>OffPowerModeEnum: ErPAutoPowerOff or Sleep</returns>
    ''' <remarks></remarks>
    Public Function GetOffpowerMode() As OffPowerModeEnum
        ' The constant is on the left, so a Nothing OffPowerMode gives Unknown instead of an
        ' exception. Matching is case-sensitive, so "sleep" also gives Unknown.
        If ERP_AUTO_POWER_OFF.Equals(OffPowerMode) Then Return OffPowerModeEnum.ErPAutoPowerOff
        If SLEEP_POWER_OFF.Equals(OffPowerMode) Then Return OffPowerModeEnum.Sleep
        Return OffPowerModeEnum.Unknown
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Device Shell Name of 'ErPAutoPowerOff'
    ''' </summary>
    ''' <remarks></remarks>
    Const ERP_AUTO_POWER_OFF As String = "ErPAutoPowerOff"
    ''' <summary>
    ''' Device Shell Name of 'Sleep'
    ''' </summary>
    ''' <remarks></remarks>
    Const SLEEP_POWER_OFF As String = "Sleep"
    Private myEnable As String
    Private myWeeklyTimerSettingList As Parameter.CWeeklyTimerSettingCollection
    ''' <summary>
    ''' Holds the mode's text name, for example "Sleep", not an OffPowerModeEnum value.
    ''' </summary>
    Private myOffPowerMode As String
    Private myLunchTime As Parameter.CLunchTime
    Private myOverTime As Parameter.COverTime
    Private myPermission As Parameter.CPermission
    Private myLearningSetting As Parameter.CLearningSetting

    ''' <summary>
    ''' Setting weekly timer enable or disable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' SetupTime setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
        Get
            Return Me.myWeeklyTimerSettingList
        End Get
        Set(ByVal Value As Parameter.CWeeklyTimerSettingCollection)
            Me.myWeeklyTimerSettingList = Value
        End Set
    End Property

    ''' <summary>
    ''' Off power mode at weekly timer
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OffPowerMode() As String
        Get
            Return Me.myOffPowerMode
        End Get
        Set(ByVal Value As String)
            Me.myOffPowerMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set Lunch Time of weekly timer
    ''' </summary>
    ''' <value>CLunchTime Object</value>
    ''' <returns>CLunchTime Object</returns>
    ''' <remarks></remarks>
    Public Property LunchTime() As Parameter.CLunchTime
        Get
            Return Me.myLunchTime
        End Get
        Set(ByVal Value As Parameter.CLunchTime)
            Me.myLunchTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set OverTime for weekly timer
    ''' </summary>
    ''' <value>COverTime Object</value>
    ''' <returns>COverTime Object</returns>
    ''' <remarks></remarks>
    Public Property OverTime() As Parameter.COverTime
        Get
            Return Me.myOverTime
        End Get
        Set(ByVal Value As Parameter.COverTime)
            Me.myOverTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set permission for weekly timer
    ''' </summary>
    ''' <value>CPermission Object</value>
    ''' <returns>CPermission Object</returns>
    ''' <remarks></remarks>
    Public Property Permission() As Parameter.CPermission
        Get
            Return Me.myPermission
        End Get
        Set(ByVal Value As Parameter.CPermission)
            Me.myPermission = Value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set Learning settings for weekly timer
    ''' </summary>
    ''' <value>CLearningSetting Object</value>
    ''' <returns>CLearningSetting Object</returns>
    ''' <remarks></remarks>
    Public Property LearningSetting() As Parameter.CLearningSetting
        Get
            Return Me.myLearningSetting
        End Get
        Set(ByVal Value As Parameter.CLearningSetting)
            Me.myLearningSetting = Value
        End Set
    End Property
    ''' <summary>
    ''' Convenient Property
    ''' </summary>
    ''' <value>Enable: True, Disable: False</value>
    ''' <returns>Status of Weekly Timer</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool accepts "True" or "False" in any letter case, and numeric text. Other text,
            ' such as "On" or an empty string, throws InvalidCastException.
            Return CBool(Me.myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' Converting a Boolean to String writes "True" or "False", the same form as the
            ' constructor default.
            Me.myEnable = CType(Value, String)
        End Set
    End Property
#End Region
End Class
End Namespace
