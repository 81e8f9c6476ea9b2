' Holds a weekly power timer setting. It has an enabled flag and an off-power mode kept as
' strings, plus a list of timer entries and lunch, overtime, permission and learning sub-settings.
' Under XmlSerializer the type appears as WeeklyTimer, and the string fields are what get
' serialized. IsEnable and GetOffpowerMode read those strings, and IsEnable's setter writes back
' to Enable. Copy builds a new instance, copying strings directly and child objects through their
' own Copy. Equals checks the same seven members in the same order and returns at the first
' difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType("WeeklyTimer")> _
    Public Class CWeeklyTimer

#Region "Enum"
        ''' <summary>
        ''' Typed view of OffPowerMode produced by GetOffpowerMode; Unknown stands for any string
        ''' that is not exactly one of the other two names.
        ''' </summary>
        Public Enum OffPowerModeEnum
            ErPAutoPowerOff
            Sleep
            Unknown
        End Enum
#End Region

#Region "Member Variable"
        ''' <summary>
        ''' Kept as text so it serializes as written. "False" is the form CStr(False) produces, so
        ''' the default matches what the IsEnable setter would write.
        ''' </summary>
        Private myEnable As String = "False"
        Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection
        ''' <summary>
        ''' The default equals the ErPAutoPowerOff enum name, so a fresh instance maps to
        ''' OffPowerModeEnum.ErPAutoPowerOff.
        ''' </summary>
        Private myOffPowerMode As String = "ErPAutoPowerOff"
        Private myLunchTime As New CLunchTime
        Private myOverTime As New COverTime
        Private myPermission As New CPermission
        Private myLearningSetting As New CLearningSetting
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Enable
        '----------------------------------------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：WeeklyTimerSettingList
        '----------------------------------------------------------------------------------------------------
        Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
            Get
                Return Me.myWeeklyTimerSettingList
            End Get
            Set(ByVal Value As CWeeklyTimerSettingCollection)
                Me.myWeeklyTimerSettingList = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：OffPowerMode
        '----------------------------------------------------------------------------------------------------
        Public Property OffPowerMode() As String
            Get
                Return Me.myOffPowerMode
            End Get
            Set(ByVal Value As String)
                Me.myOffPowerMode = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：LunchTime
        '----------------------------------------------------------------------------------------------------
        Public Property LunchTime() As CLunchTime
            Get
                Return Me.myLunchTime
            End Get
            Set(ByVal Value As CLunchTime)
                Me.myLunchTime = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：OverTime
        '----------------------------------------------------------------------------------------------------
        Public Property OverTime() As COverTime
            Get
                Return Me.myOverTime
            End Get
            Set(ByVal Value As COverTime)
                Me.myOverTime = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Permission
        '----------------------------------------------------------------------------------------------------
        Public Property Permission() As CPermission
            Get
                Return Me.myPermission
            End Get
            Set(ByVal Value As CPermission)
                Me.myPermission = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：LearningSetting
        '----------------------------------------------------------------------------------------------------
        Public Property LearningSetting() As CLearningSetting
            Get
                Return Me.myLearningSetting
            End Get
            Set(ByVal Value As CLearningSetting)
                Me.myLearningSetting = Value
            End Set
        End Property
#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CWeeklyTimer
            Dim dest As New CWeeklyTimer

            With dest
                .Enable = Me.Enable
                ' Strings are immutable and are shared by reference. The list and the sub-settings
                ' go through their own Copy so the two instances can be edited separately.
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy
                .OffPowerMode = Me.OffPowerMode
                .LunchTime = Me.LunchTime.Copy
                .OverTime = Me.OverTime.Copy
                .Permission = Me.Permission.Copy
                .LearningSetting = Me.LearningSetting.Copy

            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            ' objInfo and every member of this instance must be non-Nothing, since each check
            ' calls Equals on this instance's member. String members compare ordinally and
            ' case-sensitively, so "False" and "false" differ here even though IsEnable reads both
            ' as False.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) = False Then
                    Return False
                End If
                If Me.OffPowerMode.Equals(.OffPowerMode) = False Then
                    Return False
                End If
                If Me.LunchTime.Equals(.LunchTime) = False Then
                    Return False
                End If
                If Me.OverTime.Equals(.OverTime) = False Then
                    Return False
                End If
                If Me.Permission.Equals(.Permission) = False Then
                    Return False
                End If
                If Me.LearningSetting.Equals(.LearningSetting) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Method"
        '----------------------------------------------------------------------------------------------------
        '　機能：IsEnable
        '----------------------------------------------------------------------------------------------------
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case. An empty string, or other
                ' text that is neither a boolean nor a number, throws InvalidCastException, so the
                ' default "False" reads back as False but an Enable of "" throws.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", so a value set here reads
                ' back unchanged through the getter.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        Public Function GetOffpowerMode() As OffPowerModeEnum
            ' The match is exact and case-sensitive. Putting the literal first means a Nothing
            ' OffPowerMode makes Equals return False here rather than throw.
            If "ErPAutoPowerOff".Equals(Me.OffPowerMode) Then
                Return OffPowerModeEnum.ErPAutoPowerOff
            End If
            If "Sleep".Equals(Me.OffPowerMode) Then
                Return OffPowerModeEnum.Sleep
            End If
            ' Reached for "", Nothing, "sleep" or any other spelling; for example, OffPowerMode =
            ' "Sleep " with a trailing space yields Unknown.
            Return OffPowerModeEnum.Unknown
        End Function
#End Region

    End Class
End Namespace
