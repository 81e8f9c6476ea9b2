' Represents a weekly power timer for the device, serialized under the XML type name WeeklyTimer.
' It holds an enable flag as "True"/"False" text, a power-off mode name, and several nested
' settings objects (schedule list, lunch time, overtime, permission, learning), all created in the
' constructor so every member is non-null from the start. Copy deep-copies each nested object and
' Equals compares all seven members in order. IsEnable converts the enable text to and from
' Boolean, and GetOffpowerMode maps the mode string onto OffPowerModeEnum.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

<XmlType("WeeklyTimer")> _
Public Class CWeeklyTimer

#Region "<<Const>>"
    ''' <summary>
    ''' Unknown covers any OffPowerMode text other than the two recognized names, including Nothing.
    ''' </summary>
    Public Enum OffPowerModeEnum
        ErPAutoPowerOff
        Sleep
        Unknown
    End Enum
#End Region

#Region "<<Variable>>"
    Private myEnable As String
    Private myWeeklyTimerSettingList As CWeeklyTimerSettingCollection
    Private myOffPowerMode As String
    Private myLunchTime As CLunchTime
    Private myOverTime As COverTime
    Private myPermission As CPermission
    Private myLearningSetting As CLearningSetting
#End Region

#Region "<<Properties>>"
    Public Property Enable() As String
        Get
            Enable = Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
        Get
            WeeklyTimerSettingList = Me.myWeeklyTimerSettingList
        End Get
        Set(ByVal Value As CWeeklyTimerSettingCollection)
            Me.myWeeklyTimerSettingList = Value
        End Set
    End Property

    Public Property OffPowerMode() As String
        Get
            OffPowerMode = Me.myOffPowerMode
        End Get
        Set(ByVal Value As String)
            Me.myOffPowerMode = Value
        End Set
    End Property

    Public Property LunchTime() As CLunchTime
        Get
            LunchTime = Me.myLunchTime
        End Get
        Set(ByVal Value As CLunchTime)
            Me.myLunchTime = Value
        End Set
    End Property

    Public Property OverTime() As COverTime
        Get
            OverTime = Me.myOverTime
        End Get
        Set(ByVal Value As COverTime)
            Me.myOverTime = Value
        End Set
    End Property

    Public Property Permission() As CPermission
        Get
            Permission = Me.myPermission
        End Get
        Set(ByVal Value As CPermission)
            Me.myPermission = Value
        End Set
    End Property

    Public Property LearningSetting() As CLearningSetting
        Get
            LearningSetting = Me.myLearningSetting
        End Get
        Set(ByVal Value As CLearningSetting)
            Me.myLearningSetting = Value
        End Set
    End Property
#End Region

#Region "<<Constructor>>"
    Public Sub New()
        ' The defaults are the text "False" for Enable and "ErPAutoPowerOff" for the power-off
        ' mode; the mode is set through the property, which only stores the value.
        myEnable = "False"
        Me.myWeeklyTimerSettingList = New CWeeklyTimerSettingCollection
        OffPowerMode = "ErPAutoPowerOff"
        myLunchTime = New CLunchTime()
        myOverTime = New COverTime()
        myPermission = New CPermission()
        Me.myLearningSetting = New CLearningSetting
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CWeeklyTimer
        Dim objCopy As New CWeeklyTimer
        With objCopy
            .Enable = Me.Enable
            .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
            .OffPowerMode = Me.OffPowerMode
            .LunchTime = Me.LunchTime.Copy()
            .OverTime = Me.OverTime.Copy()
            .Permission = Me.Permission.Copy()
            .LearningSetting = Me.LearningSetting.Copy()
        End With
        Copy = objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
        With objInfo
            ' objInfo and this instance's Enable and OffPowerMode must be non-null. String checks
            ' are ordinal and case-sensitive, so "False" and "false" differ here even though
            ' IsEnable treats them alike.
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
#End Region

#Region "<<IsProperty>>"
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Converts using VB rules, so "True", "false" and numeric text such as "0" all work,
            ' while text like "On" throws InvalidCastException.
            IsEnable = CType(Me.myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean converts to "True" or "False", keeping Enable in the same form the
            ' constructor uses.
            Me.myEnable = CType(Value, String)
        End Set
    End Property
#End Region

#Region "<<Methods>>"
    Public Function GetOffpowerMode() As OffPowerModeEnum
        ' Calling Equals on the literal tolerates a Nothing OffPowerMode, which falls through to
        ' Unknown. Matching is exact, so "sleep" also gives Unknown.
        If ("ErPAutoPowerOff".Equals(Me.OffPowerMode)) Then
            Return OffPowerModeEnum.ErPAutoPowerOff
        ElseIf ("Sleep".Equals(Me.OffPowerMode)) Then
            Return OffPowerModeEnum.Sleep
        Else
            Return OffPowerModeEnum.Unknown
        End If
    End Function
#End Region


End Class
End Namespace
