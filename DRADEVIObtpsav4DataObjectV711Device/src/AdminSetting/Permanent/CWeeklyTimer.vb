' Describes a weekly power timer setting for XML serialization: a text enable flag, a collection
' of weekly entries, an off-power mode string, and nested lunch time, overtime, permission and
' learning objects. Copy and Equals run over all seven members in declaration order and delegate
' to the nested objects' own methods. Two helpers turn stored text into typed values: IsEnable
' maps the enable text to a Boolean and back, and GetOffpowerMode maps the mode text onto
' OffPowerModeEnum. Both helpers read the same private fields that the serialized properties
' expose.
Imports System.Xml.Serialization
Imports System.Xml

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer writes and reads this class under the type name "WeeklyTimer" instead of the
    ''' class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer
#Region "Property"

        ''' <summary>
        ''' IsEnable reads and writes this same field, so the serialized Enable text and the Boolean
        ''' view always agree.
        ''' </summary>
        Private myEnable As String = "False"
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myWeeklyTimerSettingList As Parameter.CWeeklyTimerSettingCollection = New Parameter.CWeeklyTimerSettingCollection
        Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
            Get
                Return myWeeklyTimerSettingList
            End Get
            Set(ByVal Value As Parameter.CWeeklyTimerSettingCollection)
                myWeeklyTimerSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' This default matches the first branch of GetOffpowerMode, so a fresh instance reports
        ''' ErPAutoPowerOff.
        ''' </summary>
        Private myOffPowerMode As String = "ErPAutoPowerOff"
        Property OffPowerMode() As String
            Get
                Return myOffPowerMode
            End Get
            Set(ByVal Value As String)
                myOffPowerMode = Value
            End Set
        End Property

        Private myLunchTime As New Parameter.CLunchTime
        Property LunchTime() As Parameter.CLunchTime
            Get
                Return myLunchTime
            End Get
            Set(ByVal Value As Parameter.CLunchTime)
                myLunchTime = Value
            End Set
        End Property
        Private myOverTime As New Parameter.COverTime
        Property OverTime() As Parameter.COverTime
            Get
                Return myOverTime
            End Get
            Set(ByVal Value As Parameter.COverTime)
                myOverTime = Value
            End Set
        End Property

        Private myPermission As New Parameter.CPermission
        Property Permission() As Parameter.CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal Value As Parameter.CPermission)
                myPermission = Value
            End Set
        End Property

        Private myLearningSetting As Parameter.CLearningSetting = New Parameter.CLearningSetting
        Property LearningSetting() As Parameter.CLearningSetting
            Get
                Return myLearningSetting
            End Get
            Set(ByVal Value As Parameter.CLearningSetting)
                myLearningSetting = Value
            End Set
        End Property
#End Region

#Region "enum"
        ''' <summary>
        ''' Unknown is what GetOffpowerMode returns for any text that matches neither named mode.
        ''' </summary>
        Enum OffPowerModeEnum
            ErPAutoPowerOff
            Sleep
            Unknown
        End Enum
#End Region

#Region "Method"

        ''' <summary>
        ''' Strings are assigned directly. Every nested object and the setting list is replaced by
        ''' the result of its own Copy. WeeklyTimerSettingList.Copy has no parentheses, which VB
        ''' allows for a parameterless call.
        ''' </summary>
        Function Copy() As CWeeklyTimer
            Dim objCopy As CWeeklyTimer = New CWeeklyTimer()
            objCopy.Enable = Enable
            objCopy.WeeklyTimerSettingList = WeeklyTimerSettingList.Copy
            objCopy.OffPowerMode = OffPowerMode
            objCopy.LunchTime = LunchTime.Copy()
            objCopy.OverTime = OverTime.Copy()
            objCopy.Permission = Permission.Copy()
            objCopy.LearningSetting = LearningSetting.Copy()
            Return objCopy
        End Function

        ''' <summary>
        ''' Returns False at the first differing member, in declaration order. objInfo, and each
        ''' member on this side, must not be Nothing, because each check calls Equals on this side's
        ''' member.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            With objInfo
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList)) Then
                    Return False
                End If
                If Not (OffPowerMode.Equals(.OffPowerMode)) Then
                    Return False
                End If
                If Not (LunchTime.Equals(.LunchTime)) Then
                    Return False
                End If
                If Not (OverTime.Equals(.OverTime)) Then
                    Return False
                End If
                If Not (Permission.Equals(.Permission)) Then
                    Return False
                End If
                If Not (LearningSetting.Equals(.LearningSetting)) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

        ''' <summary>
        ''' Excluded from serialization, so only the string Enable is written. The getter uses
        ''' CBool: "True" gives True and "False" gives False, while text such as "" or "yes" throws
        ''' InvalidCastException. The setter stores CStr(value), which is "True" or "False", so a
        ''' value set here always reads back.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Uses an exact, case-sensitive match. "Sleep" gives Sleep, but "sleep" gives Unknown.
        ''' Nothing also gives Unknown, because the literal's Equals returns False for Nothing.
        ''' </summary>
        Public Function GetOffpowerMode() As OffPowerModeEnum
            Dim ret As OffPowerModeEnum = OffPowerModeEnum.Unknown
            If "ErPAutoPowerOff".Equals(Me.OffPowerMode) Then
                ret = OffPowerModeEnum.ErPAutoPowerOff
            ElseIf "Sleep".Equals(Me.OffPowerMode) Then
                ret = OffPowerModeEnum.Sleep
            End If
            Return ret
        End Function

    End Class
End Namespace
