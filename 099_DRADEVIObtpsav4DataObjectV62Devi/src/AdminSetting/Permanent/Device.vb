' Holds three permanent admin-setting data classes that share no state with each other. Each one
' keeps its values in private fields that start as new child objects or default strings, and
' exposes them through plain get/set properties. Copy builds a new instance by assigning every
' string directly and taking every object-valued member from that member's own Copy. A typed
' Equals overload compares members in declaration order and returns False at the first mismatch.
' XmlType and XmlIgnore attributes set the XML name of CWeeklyTimer and keep its Boolean view out
' of XmlSerializer output.
Option Strict On

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' ユビキタス印刷機能の設定
    ''' </summary>
    Public Class CUbiquitousPrintSetting

        ''' <summary>
        ''' 蓄積機能設定を表す
        ''' </summary>
        Private myStorageFuncSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CStorageFuncSetting = New Parameter.CStorageFuncSetting()
        ''' <summary>
        ''' The field starts as a new instance, so the getter returns an object until a caller
        ''' assigns Nothing through the setter. Copy and Equals dereference this child and would
        ''' then throw NullReferenceException.
        ''' </summary>
        Public Property StorageFuncSetting() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CStorageFuncSetting
            Get
                Return (myStorageFuncSetting)
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CStorageFuncSetting)
                myStorageFuncSetting = value
            End Set
        End Property

        ''' <summary>
        ''' クライアント操作機能設定を表す
        ''' </summary>
        Private myClientFuncSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CClientFuncSetting = New Parameter.CClientFuncSetting()
        Public Property ClientFuncSetting() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CClientFuncSetting
            Get
                Return (myClientFuncSetting)
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CClientFuncSetting)
                myClientFuncSetting = value
            End Set
        End Property

        ''' <summary>
        ''' グルーピングによる管理設定を表す
        ''' </summary>
        Private myGroupSetting As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CGroupSetting = New Parameter.CGroupSetting
        Public Property GroupSetting() As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CGroupSetting
            Get
                Return (myGroupSetting)
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CGroupSetting)
                myGroupSetting = value
            End Set
        End Property

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CUbiquitousPrintSetting
            ' Each child is assigned the result of that child's own Copy rather than the reference
            ' this object holds.
            Dim dobjResult As New CUbiquitousPrintSetting
            With dobjResult

                .StorageFuncSetting = Me.StorageFuncSetting.Copy
                .ClientFuncSetting = Me.ClientFuncSetting.Copy
                .GroupSetting = Me.GroupSetting.Copy

            End With

            Return dobjResult
        End Function

        ''' <summary>
        ''' This is a typed overload, so it is chosen only when the argument's static type is
        ''' CUbiquitousPrintSetting; an argument typed as Object still reaches Object.Equals.
        ''' Children are compared in the order storage, client, group, and the first mismatch
        ''' returns False without checking the rest. A Nothing argument throws
        ''' NullReferenceException at the first member read in the With block.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean

            With objInfo

                If Me.StorageFuncSetting.Equals(.StorageFuncSetting) = False Then Return False
                If Me.ClientFuncSetting.Equals(.ClientFuncSetting) = False Then Return False
                If Me.GroupSetting.Equals(.GroupSetting) = False Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' The body is empty because every field is set by its own initializer, which runs as part
        ''' of construction.
        ''' </summary>
        Public Sub New()
            ' nothing.
        End Sub

    End Class
    ''' <summary>
    ''' 週間タイマーについてのデータクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Stored as text and serialized as is. IsEnable reads and writes this same field.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' 週間タイマーをON/OFFするフラグ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Private myWeeklyTimerSettingList As New Parameter.CWeeklyTimerSettingCollection
        ''' <summary>
        ''' 設定
        ''' </summary>
        Public Property WeeklyTimerSettingList() As Parameter.CWeeklyTimerSettingCollection
            Get
                Return Me.myWeeklyTimerSettingList
            End Get
            Set(ByVal Value As Parameter.CWeeklyTimerSettingCollection)
                Me.myWeeklyTimerSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' The default is the enum member's name, "ErPAutoPowerOff", so GetOffpowerMode maps a
        ''' fresh object to ErPAutoPowerOff.
        ''' </summary>
        Private myOffPowerMode As String = OffPowerModeEnum.ErPAutoPowerOff.ToString()
        ''' <summary>
        ''' タイマーオフモード(未使用)
        ''' </summary>
        Public Property OffPowerMode() As String
            Get
                Return Me.myOffPowerMode
            End Get
            Set(ByVal Value As String)
                Me.myOffPowerMode = Value
            End Set
        End Property

        Private myLunchTime As New Parameter.CLunchTime
        ''' <summary>
        ''' 昼休みの時間設定
        ''' </summary>
        Public Property LunchTime() As Parameter.CLunchTime
            Get
                Return Me.myLunchTime
            End Get
            Set(ByVal Value As Parameter.CLunchTime)
                Me.myLunchTime = Value
            End Set
        End Property

        Private myOverTime As New Parameter.COverTime
        ''' <summary>
        ''' 残業の時間設定
        ''' </summary>
        Public Property OverTime() As Parameter.COverTime
            Get
                Return Me.myOverTime
            End Get
            Set(ByVal Value As Parameter.COverTime)
                Me.myOverTime = Value
            End Set
        End Property

        Private myPermission As New Parameter.CPermission
        ''' <summary>
        ''' 許可する動作の設定
        ''' </summary>
        Public Property Permission() As Parameter.CPermission
            Get
                Return Me.myPermission
            End Get
            Set(ByVal Value As Parameter.CPermission)
                Me.myPermission = Value
            End Set
        End Property

        Private myLearningSetting As New Parameter.CLearningSetting
        ''' <summary>
        ''' 起動/停止時刻自動学習設定
        ''' </summary>
        Public Property LearningSetting() As Parameter.CLearningSetting
            Get
                Return Me.myLearningSetting
            End Get
            Set(ByVal Value As Parameter.CLearningSetting)
                Me.myLearningSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Unqualified Enable inside the With block still means Me.Enable, because only names that
        ''' start with a dot bind to objReturn. Strings are assigned directly, which is enough
        ''' because .NET strings are immutable; each object-valued member comes from its own Copy.
        ''' </summary>
        Public Function Copy() As CWeeklyTimer
            Dim objReturn As New CWeeklyTimer

            With objReturn

                .Enable = Enable
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
                .OffPowerMode = Me.OffPowerMode
                .LunchTime = Me.LunchTime.Copy()
                .OverTime = Me.OverTime.Copy()
                .Permission = Me.Permission.Copy()
                .LearningSetting = Me.LearningSetting.Copy()

            End With

            Return objReturn
        End Function


        ''' <summary>
        ''' EnableをBoolean値で利用する時の関数
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a string accepts "True" or "False" in any letter case, and numeric text
                ' such as "1" (True) or "0" (False). Any other text throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so a value set here reads back
                ' through the getter and matches the spelling of the "False" default.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' OffPoweModeをOffPowerModeEnumで取得する関数
        ''' </summary>
        Public Function GetOffpowerMode() As CWeeklyTimer.OffPowerModeEnum

            ' Matching is exact and case-sensitive. "Sleep" maps to Sleep, but "sleep", Nothing or
            ' any other text falls through to Unknown.
            If (CWeeklyTimer.OffPowerModeEnum.ErPAutoPowerOff.ToString().Equals(Me.OffPowerMode) = True) Then
                Return CWeeklyTimer.OffPowerModeEnum.ErPAutoPowerOff
            End If

            If (CWeeklyTimer.OffPowerModeEnum.Sleep.ToString().Equals(Me.OffPowerMode) = True) Then
                Return CWeeklyTimer.OffPowerModeEnum.Sleep
            End If

            Return CWeeklyTimer.OffPowerModeEnum.Unknown

        End Function

        ''' <summary>
        ''' Unknown is the fallback that GetOffpowerMode returns for text that matches neither of
        ''' the other two names.
        ''' </summary>
        Public Enum OffPowerModeEnum
            ErPAutoPowerOff
            Sleep
            Unknown
        End Enum

        ''' <summary>
        ''' Compares the seven members in declaration order and stops at the first difference.
        ''' Strings use ordinal String.Equals, so "False" and "false" count as different even though
        ''' IsEnable reads both as False. Enable, OffPowerMode or a child left as Nothing on this
        ''' side throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean

            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) = False Then Return False
                If Me.OffPowerMode.Equals(.OffPowerMode) = False Then Return False
                If Me.LunchTime.Equals(.LunchTime) = False Then Return False
                If Me.OverTime.Equals(.OverTime) = False Then Return False
                If Me.Permission.Equals(.Permission) = False Then Return False
                If Me.LearningSetting.Equals(.LearningSetting) = False Then Return False

            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' 営業日カレンダー
    ''' </summary>
    Public Class CWorkingDaySetting

        Private myYear As String = ""
        ''' <summary>
        ''' 年
        ''' </summary>
        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal Value As String)
                Me.myYear = Value
            End Set
        End Property

        Private myMonth As String = ""
        ''' <summary>
        ''' 月
        ''' </summary>
        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal Value As String)
                Me.myMonth = Value
            End Set
        End Property

        Private myWorkingDaySettingList As New Parameter.CWorkingDaySettingCollection
        ''' <summary>
        ''' 各日毎の定時を設定する
        ''' </summary>
        Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
            Get
                Return Me.myWorkingDaySettingList
            End Get
            Set(ByVal Value As Parameter.CWorkingDaySettingCollection)
                Me.myWorkingDaySettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' Year and Month without a leading dot resolve to Me, not objReturn. The day list comes
        ''' from its own Copy.
        ''' </summary>
        Public Function Copy() As CWorkingDaySetting
            Dim objReturn As New CWorkingDaySetting

            With objReturn

                .Year = Year
                .Month = Month
                .WorkingDaySettingList = Me.WorkingDaySettingList.Copy()

            End With

            Return objReturn
        End Function

        ''' <summary>
        ''' Year and Month are free text compared ordinally, so "4" and "04" count as different
        ''' months. The first mismatch returns False, and a Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean

            With objInfo

                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then Return False

            End With

            Return True
        End Function
    End Class

End Namespace
