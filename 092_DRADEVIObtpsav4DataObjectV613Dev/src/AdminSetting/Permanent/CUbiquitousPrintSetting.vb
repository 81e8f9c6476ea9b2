' Defines three admin-setting records: a container for storage, client and group function
' settings, a weekly timer with its power-off mode and schedule parts, and an entry holding Year
' and Month texts with a working-day list. Each class has mutable properties over private fields.
' Copy builds a new instance and fills it with member copies. Equals compares members one by one
' and returns False at the first difference. Copy and Equals call methods on every member without
' checks, so no member may be Nothing when they run. The XmlType and XmlIgnore attributes shape
' how XmlSerializer names and writes these objects.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Connect Print Setting for Admin Permanent Information.
    ''' </summary>
    Public Class CUbiquitousPrintSetting

        ''' <summary>
        ''' Storage Function Setting
        ''' </summary>
        Private myStorageFuncSetting As Parameter.CStorageFuncSetting

        ''' <summary>
        ''' Client Function Setting
        ''' </summary>
        Private myClientFuncSetting As Parameter.CClientFuncSetting

        ''' <summary>
        ''' Group Setting
        ''' </summary>
        Private myGroupSetting As Parameter.CGroupSetting

        ''' <summary>
        ''' Storage Function Setting
        ''' </summary>
        Public Property StorageFuncSetting() As Parameter.CStorageFuncSetting
            Get
                Return myStorageFuncSetting
            End Get
            Set(ByVal value As Parameter.CStorageFuncSetting)
                myStorageFuncSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Client Function Setting
        ''' </summary>
        Public Property ClientFuncSetting() As Parameter.CClientFuncSetting
            Get
                Return myClientFuncSetting
            End Get
            Set(ByVal value As Parameter.CClientFuncSetting)
                myClientFuncSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Group Setting
        ''' </summary>
        Public Property GroupSetting() As Parameter.CGroupSetting
            Get
                Return myGroupSetting
            End Get
            Set(ByVal value As Parameter.CGroupSetting)
                myGroupSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        Public Sub New()
            ' The constructor fills all three members so a new instance can be copied, compared or
            ' serialized at once; Copy overwrites these defaults straight away with copies of the
            ' source's members.
            Me.myStorageFuncSetting = New Parameter.CStorageFuncSetting
            Me.myClientFuncSetting = New Parameter.CClientFuncSetting
            Me.myGroupSetting = New Parameter.CGroupSetting
        End Sub

        ''' <summary>
        ''' Copy all info.
        ''' </summary>
        ''' <returns>New instance which contains all of info.</returns>
        Public Function Copy() As CUbiquitousPrintSetting
            ' The constructor runs first and creates default members, which the With block then
            ' replaces, so how deep the copy goes depends on each nested type's own Copy.
            Dim objNewInstance As New CUbiquitousPrintSetting()

            With objNewInstance
                .StorageFuncSetting = Me.StorageFuncSetting.Copy()
                .ClientFuncSetting = Me.ClientFuncSetting.Copy()
                .GroupSetting = Me.GroupSetting.Copy()
            End With

            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compare all info.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean
            ' Passing Nothing as objInfo raises a NullReferenceException on the first member
            ' access. Because the method is declared Shadows rather than Overrides, a call through
            ' an Object-typed reference, such as one made by a collection, uses Object.Equals and
            ' compares references instead.
            With objInfo
                If Not Me.StorageFuncSetting.Equals(.StorageFuncSetting) Then
                    Return False
                End If
                If Not Me.ClientFuncSetting.Equals(.ClientFuncSetting) Then
                    Return False
                End If
                If Not Me.GroupSetting.Equals(.GroupSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' WeeklyTimer Info.
    ''' </summary>
    <XmlType("WeeklyTimer")> _
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Enable is kept as text so XmlSerializer writes it as a string; IsEnable converts it, and
        ''' the default "False" reads as False.
        ''' </summary>
        Private myEnable As String = "False"
        Private myWeeklyTimerSettingList As New Parameter.CWeeklyTimerSettingCollection
        ''' <summary>
        ''' The default text matches the first literal tested in GetOffpowerMode, so a new timer
        ''' reports ErPAutoPowerOff.
        ''' </summary>
        Private myOffPowerMode As String = "ErPAutoPowerOff"
        Private myLunchTime As New Parameter.CLunchTime
        Private myOverTime As New Parameter.COverTime
        Private myPermission As New Parameter.CPermission
        Private myLearningSetting As New Parameter.CLearningSetting

        ''' <summary>
        ''' Values are 0, 1 and 2 in declaration order; Unknown covers any stored text other than
        ''' the two recognised ones.
        ''' </summary>
        Public Enum OffPowerModeEnum As Integer
            ErPAutoPowerOff
            Sleep
            Unknown
        End Enum

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
            Get
                Return myWeeklyTimerSettingList
            End Get
            Set(ByVal value As Parameter.CWeeklyTimerSettingCollection)
                myWeeklyTimerSettingList = value
            End Set
        End Property
        Public Property OffPowerMode() As String
            Get
                Return myOffPowerMode
            End Get
            Set(ByVal value As String)
                myOffPowerMode = value
            End Set
        End Property
        Public Property LunchTime() As Parameter.CLunchTime
            Get
                Return myLunchTime
            End Get
            Set(ByVal value As Parameter.CLunchTime)
                myLunchTime = value
            End Set
        End Property
        Public Property OverTime() As Parameter.COverTime
            Get
                Return myOverTime
            End Get
            Set(ByVal value As Parameter.COverTime)
                myOverTime = value
            End Set
        End Property
        Public Property Permission() As Parameter.CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal value As Parameter.CPermission)
                myPermission = value
            End Set
        End Property
        Public Property LearningSetting() As Parameter.CLearningSetting
            Get
                Return myLearningSetting
            End Get
            Set(ByVal value As Parameter.CLearningSetting)
                myLearningSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Copy all info.
        ''' </summary>
        Public Function Copy() As CWeeklyTimer
            Dim objNewInstance As New CWeeklyTimer()
            With objNewInstance
                ' Enable and OffPowerMode are immutable strings, so assigning them directly is
                ' enough; each object member is taken from its own Copy.
                .Enable = Me.Enable
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
                .OffPowerMode = Me.OffPowerMode
                .LunchTime = Me.LunchTime.Copy()
                .OverTime = Me.OverTime.Copy()
                .Permission = Me.Permission.Copy()
                .LearningSetting = Me.LearningSetting.Copy()
            End With

            Return objNewInstance
        End Function
        ''' <summary>
        ''' Compare all info.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            ' Members are compared in the order Enable, setting list, OffPowerMode, then the
            ' nested objects. String.Equals is ordinal and case-sensitive, so "false" and "False"
            ' differ here even though IsEnable reads both as False. A Nothing Enable or
            ' OffPowerMode on Me throws instead of returning False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then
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
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the Enable text is written and
        ''' read back.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses text the Visual Basic way: "True" or "False" in any letter case, or
                ' a number where zero is False and any other value True, so "1" gives True. Text
                ' such as "On", or an empty string, raises InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr gives "True" or "False", so a value written here can be parsed back by the
                ' getter.
                myEnable = CStr(value)
            End Set
        End Property

        Public Function GetOffpowerMode() As OffPowerModeEnum

            ' The literal is the receiver of Equals, so a Nothing OffPowerMode compares as False
            ' and ends in Unknown instead of throwing; the test is case-sensitive, so "sleep" also
            ' gives Unknown.
            If "ErPAutoPowerOff".Equals(OffPowerMode) Then
                Return OffPowerModeEnum.ErPAutoPowerOff
            ElseIf "Sleep".Equals(OffPowerMode) Then
                Return OffPowerModeEnum.Sleep
            Else
                Return OffPowerModeEnum.Unknown
            End If
        End Function
    End Class

    ''' <summary>
    ''' Year and Month are free text that default to empty strings, and nothing here checks their
    ''' range or format; together with the day collection they are duplicated by Copy and compared
    ''' by Equals in the order Year, Month, list.
    ''' </summary>
    Public Class CWorkingDaySetting

        Private myYear As String = ""
        Private myMonth As String = ""
        Private myWorkingDaySettingList As New Parameter.CWorkingDaySettingCollection


        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal value As String)
                Me.myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal value As String)
                Me.myMonth = value
            End Set
        End Property

        ''' <summary>
        ''' Working Day Setting Info Collection 
        ''' </summary>
        Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
            Get
                Return Me.myWorkingDaySettingList
            End Get
            Set(ByVal value As Parameter.CWorkingDaySettingCollection)
                Me.myWorkingDaySettingList = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CWorkingDaySetting
            ' The strings are assigned directly, while the list comes from the collection's own
            ' Copy rather than sharing the reference held by Me.
            Dim objNewInstance As New CWorkingDaySetting

            With objNewInstance
                .Year = Me.Year
                .Month = Me.Month
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy()
            End With

            Return objNewInstance
        End Function

        Public Shadows Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            ' objInfo must not be Nothing, and neither may Me.Year or Me.Month; two new instances
            ' match on Year and Month because both hold empty strings.
            With objInfo
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If
                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If
                If Not Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
