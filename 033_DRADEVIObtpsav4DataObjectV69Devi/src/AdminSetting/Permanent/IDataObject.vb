' Declares three settings containers for the permanent admin settings: a group of storage, client
' and group sub-settings, a weekly power timer, and a month's list of working days. Every field
' gets its object or text default at declaration, so a new instance is usable without a
' constructor. Copy builds a new instance and fills it with this one's strings and with the Copy
' results of the nested objects. Equals compares members in declared order and stops at the first
' mismatch. CWeeklyTimer also offers typed views of its text fields: a Boolean for Enable and an
' enum for OffPowerMode.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Base.XMLSerialize

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' All three sub-settings are created at declaration, so Copy and Equals can call into them
    ''' until a setter stores Nothing.
    ''' </summary>
    Public Class CUbiquitousPrintSetting
        Private myStorageFuncSetting As New Device.AdminSetting.Permanent.Parameter.CStorageFuncSetting
        Private myClientFuncSetting As New Device.AdminSetting.Permanent.Parameter.CClientFuncSetting
        Private myGroupSetting As New Device.AdminSetting.Permanent.Parameter.CGroupSetting

        Public Property StorageFuncSetting() As Device.AdminSetting.Permanent.Parameter.CStorageFuncSetting
            Get
                Return myStorageFuncSetting
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CStorageFuncSetting)
                myStorageFuncSetting = value
            End Set
        End Property
        Public Property ClientFuncSetting() As Device.AdminSetting.Permanent.Parameter.CClientFuncSetting
            Get
                Return myClientFuncSetting
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CClientFuncSetting)
                myClientFuncSetting = value
            End Set
        End Property
        Public Property GroupSetting() As Device.AdminSetting.Permanent.Parameter.CGroupSetting
            Get
                Return myGroupSetting
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CGroupSetting)
                myGroupSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The new instance's own default sub-objects are thrown away and replaced by Copy results
        ''' from this instance; how deep each copy goes is decided by that sub-setting's Copy.
        ''' </summary>
        Public Function Copy() As CUbiquitousPrintSetting
            Dim objUbiquitousPrintSetting As New CUbiquitousPrintSetting

            With objUbiquitousPrintSetting
                .StorageFuncSetting = StorageFuncSetting.Copy
                .ClientFuncSetting = ClientFuncSetting.Copy
                .GroupSetting = GroupSetting.Copy
            End With

            Return objUbiquitousPrintSetting
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the first member access inside the With block would
        ''' throw NullReferenceException. Each comparison is left to the sub-setting's own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean
            With objInfo
                If Me.StorageFuncSetting.Equals(.StorageFuncSetting) = False Then
                    Return False
                End If
                If Me.ClientFuncSetting.Equals(.ClientFuncSetting) = False Then
                    Return False
                End If
                If Me.GroupSetting.Equals(.GroupSetting) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' XmlSerializer uses the type name WeeklyTimer for this class.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Kept as text, defaulting to "False", so that it serializes as a string; IsEnable is the
        ''' Boolean view of it.
        ''' </summary>
        Private myEnable As String = "False"
        Private myWeeklyTimerSettingList As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ''' <summary>
        ''' The default text matches the first test in GetOffpowerMode, so a fresh timer reports
        ''' ErPAutoPowerOff.
        ''' </summary>
        Private myOffPowerMode As String = "ErPAutoPowerOff"
        Private myLunchTime As New Device.AdminSetting.Permanent.Parameter.CLunchTime
        Private myOverTime As New Device.AdminSetting.Permanent.Parameter.COverTime
        Private myPermission As New Device.AdminSetting.Permanent.Parameter.CPermission
        Private myLearningSetting As New Device.AdminSetting.Permanent.Parameter.CLearningSetting

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property WeeklyTimerSettingList() As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Get
                Return myWeeklyTimerSettingList
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection)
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

        Public Property LunchTime() As Device.AdminSetting.Permanent.Parameter.CLunchTime
            Get
                Return myLunchTime
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CLunchTime)
                myLunchTime = value
            End Set
        End Property

        Public Property OverTime() As Device.AdminSetting.Permanent.Parameter.COverTime
            Get
                Return myOverTime
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.COverTime)
                myOverTime = value
            End Set
        End Property

        Public Property Permission() As Device.AdminSetting.Permanent.Parameter.CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CPermission)
                myPermission = value
            End Set
        End Property

        Public Property LearningSetting() As Device.AdminSetting.Permanent.Parameter.CLearningSetting
            Get
                Return myLearningSetting
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CLearningSetting)
                myLearningSetting = value
            End Set
        End Property

        Public Function Copy() As CWeeklyTimer
            Dim objWeeklyTimer As New CWeeklyTimer

            With objWeeklyTimer
                .Enable = Enable
                ' The schedule list and the four nested settings are cloned through their Copy
                ' methods, while the two strings are shared because they are immutable.
                .WeeklyTimerSettingList = WeeklyTimerSettingList.Copy
                .OffPowerMode = OffPowerMode
                .LunchTime = LunchTime.Copy
                .OverTime = OverTime.Copy
                .Permission = Permission.Copy
                .LearningSetting = LearningSetting.Copy
            End With

            Return objWeeklyTimer
        End Function

        ''' <summary>
        ''' Enable and OffPowerMode are compared with instance String.Equals, which is ordinal and
        ''' case-sensitive and needs this instance's values to be non-Nothing. The list and the
        ''' nested settings use their own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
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

#Region "Constant"

        ''' <summary>
        ''' PC:Sleep Sleep
        ''' </summary>
        Public Enum OffPowerModeEnum
            ''' <summary>
            ''' PC:Sleep 自動電源オフ
            ''' </summary>
            ErPAutoPowerOff
            ''' <summary>
            ''' PC:Sleep Sleep
            ''' </summary>
            Sleep
            ''' <summary>
            ''' PC:Sleep Unknown
            ''' </summary>
            Unknown
        End Enum

#End Region

#Region "Property"
        ''' <summary>
        ''' Not serialized. The getter turns the stored text into a Boolean through VB's implicit
        ''' String-to-Boolean conversion, and the setter stores the Boolean as the text "True" or
        ''' "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' 電源制御モードを取得する
        ''' </summary>
        ''' <returns>モード</returns>
        Public Function GetOffpowerMode() As OffPowerModeEnum
            ' Exact, case-sensitive text match: "sleep", "" or Nothing all give Unknown.
            If "ErPAutoPowerOff".Equals(Me.OffPowerMode) Then
                Return OffPowerModeEnum.ErPAutoPowerOff
            ElseIf "Sleep".Equals(Me.OffPowerMode) Then
                Return OffPowerModeEnum.Sleep
            Else
                Return OffPowerModeEnum.Unknown
            End If
        End Function
#End Region

    End Class


    ''' <summary>
    ''' Year and Month are kept as text, defaulting to "", next to the per-day list for that month.
    ''' </summary>
    Public Class CWorkingDaySetting
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myWorkingDaySettingList As New Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection

        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Public Property WorkingDaySettingList() As Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection
            Get
                Return myWorkingDaySettingList
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.Parameter.CWorkingDaySettingCollection)
                myWorkingDaySettingList = value
            End Set
        End Property

        Public Function Copy() As CWorkingDaySetting
            Dim wworkingDaySeting As New CWorkingDaySetting

            With wworkingDaySeting
                .Year = Year
                .Month = Month
                ' Year and Month strings are shared, and the day list is cloned through its Copy.
                .WorkingDaySettingList = WorkingDaySettingList.Copy
            End With

            Return wworkingDaySeting
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean
            With objInfo
                ' Instance String.Equals needs this instance's Year and Month to be non-Nothing.
                ' The "" defaults meet that until a setter stores Nothing.
                If Me.Year.Equals(.Year) = False Then
                    Return False
                End If
                If Me.Month.Equals(.Month) = False Then
                    Return False
                End If
                If Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
