' Holds the weekly timer part of the permanent admin settings as an object that the XmlSerializer
' writes under the type name WeeklyTimer. The enable flag and the off-power mode are kept as
' strings. The schedule list and the lunch-time, overtime, permission and learning blocks are
' nested objects created with each instance. Copy and Equals visit the same seven members in the
' same order, and each hands a nested object to its own Copy or Equals, so a member added here has
' to be added to both. IsEnable and GetOffpowerMode are typed views over the two string fields and
' store nothing of their own.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    '   WeeklyTimerData
    '
    '   Use    : Save Weekly Timer 
    <XmlType(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Text form of the flag, starting as False. IsEnable reads it with CBool, so it has to
        ''' stay text that CBool accepts.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The nested objects here and below are created per instance, so a new CWeeklyTimer has no
        ''' Nothing members for Copy and Equals to trip on.
        ''' </summary>
        Private myWeeklyTimerSettingList As New Parameter.CWeeklyTimerSettingCollection()
        ''' <summary>
        ''' Defaults to the enum member name, the text ErPAutoPowerOff, which GetOffpowerMode maps
        ''' back to ErPAutoPowerOff.
        ''' </summary>
        Private myOffPowerMode As String = OffPowerModeEnum.ErPAutoPowerOff.ToString
        Private myLunchTime As New Parameter.CLunchTime
        Private myOverTime As New Parameter.COverTime
        Private myPermission As New Parameter.CPermission
        Private myLearningSetting As New Parameter.CLearningSetting

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                ' Stored as given with no check. Text that CBool cannot read, such as Yes, makes
                ' IsEnable raise InvalidCastException.
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' WeeklyTimerSettingList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
            Get
                Return Me.myWeeklyTimerSettingList
            End Get
            Set(ByVal value As Parameter.CWeeklyTimerSettingCollection)
                ' Assigning Nothing here, or to any nested setting below, makes Copy and Equals
                ' raise NullReferenceException when they call into it.
                Me.myWeeklyTimerSettingList = value
            End Set
        End Property

        ''' <summary>
        ''' OffPowerMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OffPowerMode() As String
            Get
                Return Me.myOffPowerMode
            End Get
            Set(ByVal value As String)
                ' Any text is kept. Text that is not exactly one of the first two enum names is
                ' reported by GetOffpowerMode as Unknown.
                Me.myOffPowerMode = value
            End Set
        End Property

        ''' <summary>
        ''' LunchTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LunchTime() As Parameter.CLunchTime
            Get
                Return Me.myLunchTime
            End Get
            Set(ByVal value As Parameter.CLunchTime)
                Me.myLunchTime = value
            End Set
        End Property

        ''' <summary>
        ''' OverTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverTime() As Parameter.COverTime
            Get
                Return Me.myOverTime
            End Get
            Set(ByVal value As Parameter.COverTime)
                Me.myOverTime = value
            End Set
        End Property

        ''' <summary>
        ''' Permission
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Permission() As Parameter.CPermission
            Get
                Return Me.myPermission
            End Get
            Set(ByVal value As Parameter.CPermission)
                Me.myPermission = value
            End Set
        End Property

        ''' <summary>
        ''' LearningSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LearningSetting() As Parameter.CLearningSetting
            Get
                Return Me.myLearningSetting
            End Get
            Set(ByVal value As Parameter.CLearningSetting)
                Me.myLearningSetting = value
            End Set
        End Property

        '------------------------------------------------------'
        'Copy
        Public Function Copy() As CWeeklyTimer
            ' The new instance starts with its own default nested objects, and each one is
            ' replaced below by the source member's Copy.
            Dim objNew As New CWeeklyTimer

            objNew.Enable = Me.Enable
            ' Strings are assigned directly because they are immutable, while the nested values go
            ' through their own Copy methods.
            objNew.WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
            objNew.OffPowerMode = Me.OffPowerMode
            objNew.LunchTime = Me.LunchTime.Copy
            objNew.OverTime = Me.OverTime.Copy
            objNew.Permission = Me.Permission.Copy
            objNew.LearningSetting = Me.LearningSetting.Copy
            Return objNew
        End Function

        ''' <summary>
        ''' Returns False at the first member that differs, checking them in the same order Copy
        ''' assigns them. objInfo has to be non-Nothing because the With block reads its properties.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so Enable values true and True
                ' differ here even though IsEnable reads both as True.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) = False Then
                    Return False
                End If

                If Not Me.OffPowerMode.Equals(.OffPowerMode) Then
                    Return False
                End If

                If Not Me.LunchTime.Equals(.LunchTime) Then
                    Return False
                End If
                If Not Me.OverTime.Equals(.OverTime) Then
                    Return False
                End If
                If Not Me.Permission.Equals(.Permission) Then
                    Return False
                End If
                If Not Me.LearningSetting.Equals(.LearningSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 属性：Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts True or False in any letter case, and numeric text, where 0 gives
                ' False and any other number gives True. Any other text raises
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes True or False. Setting through this property therefore turns a
                ' stored true into True, which then compares equal to other instances holding
                ' True.
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Unknown is the fallback that GetOffpowerMode returns for text matching neither of the
        ''' other two names.
        ''' </summary>
        Public Enum OffPowerModeEnum
            ErPAutoPowerOff = 0
            Sleep = 1
            Unknown = 2
        End Enum

        ''' <summary>
        ''' Enum OffPowerModeEnum を返却する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetOffpowerMode() As OffPowerModeEnum
            ' Matches the stored text against each enum name with ordinal, case-sensitive
            ' equality. Sleep gives Sleep, while sleep, an empty string or Nothing fall through to
            ' Unknown.
            If OffPowerModeEnum.ErPAutoPowerOff.ToString.Equals(OffPowerMode) Then
                Return OffPowerModeEnum.ErPAutoPowerOff
            Else
                If OffPowerModeEnum.Sleep.ToString.Equals(OffPowerMode) Then
                    Return OffPowerModeEnum.Sleep
                Else
                    Return OffPowerModeEnum.Unknown
                End If
            End If
        End Function

    End Class

End Namespace

Namespace AdminSetting.Permanent.Parameter


End Namespace
