' Holds the weekly timer part of the permanent admin settings as an XML-serializable object whose
' values are mostly kept as strings. The string properties Enable and OffPowerMode are what the
' serializer writes, while IsEnable and GetOffpowerMode read them back as a Boolean and an enum
' for callers. Copy builds a new instance and passes each child object through its own Copy, and
' Equals compares field by field, delegating the child objects to their own Equals overloads.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

#End Region

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 週間タイマー
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("WeeklyTimer")> _
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Kept as text so the XML form holds the exact string; IsEnable converts it, so it should
        ''' contain a value that Boolean conversion accepts, such as "True" or "False".
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>自動電源OFF時の動作</summary>
        Public Enum OffPowerModeEnum
            ''' <summary>完全電源OFF</summary>
            ErPAutoPowerOff
            ''' <summary>スリープ</summary>
            Sleep
            ''' <summary>値不正</summary>
            Unknown
        End Enum

        ''' <summary>スケジュール設定リスト</summary>
        Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection

        ''' <summary>自動電源OFF時の動作</summary>
        Private myOffPowerMode As String = "ErPAutoPowerOff"

        ''' <summary>昼食時間</summary>
        Private myLunchTime As New CLunchTime

        ''' <summary>残業時間</summary>
        Private myOverTime As New COverTime

        ''' <summary>タイマー手動オーバーライド</summary>
        Private myPermission As New CPermission

        ''' <summary>学習機能</summary>
        Private myLearningSetting As New CLearningSetting


        ''' <summary>有効無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property


        ''' <summary>スケジュール設定リスト</summary>
        Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
            Get
                Return myWeeklyTimerSettingList
            End Get
            Set(ByVal value As CWeeklyTimerSettingCollection)
                myWeeklyTimerSettingList = value
            End Set
        End Property

        ''' <summary>自動電源OFF時の動作</summary>
        Public Property OffPowerMode() As String
            Get
                Return myOffPowerMode
            End Get
            Set(ByVal value As String)
                myOffPowerMode = value
            End Set
        End Property

        ''' <summary>昼食時間</summary>
        Public Property LunchTime() As CLunchTime
            Get
                Return myLunchTime
            End Get
            Set(ByVal value As CLunchTime)
                myLunchTime = value
            End Set
        End Property

        ''' <summary>残業時間</summary>
        Public Property OverTime() As COverTime
            Get
                Return myOverTime
            End Get
            Set(ByVal value As COverTime)
                myOverTime = value
            End Set
        End Property

        ''' <summary>タイマー手動オーバーライド</summary>
        Public Property Permission() As CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal value As CPermission)
                myPermission = value
            End Set
        End Property

        ''' <summary>学習機能</summary>
        Public Property [LearningSetting]() As CLearningSetting
            Get
                Return myLearningSetting
            End Get
            Set(ByVal value As CLearningSetting)
                myLearningSetting = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CWeeklyTimer
            ' Strings are assigned directly because they are immutable, while each child object
            ' goes through its own Copy rather than sharing the reference, so none of the child
            ' properties may be Nothing when this runs.
            Dim objInstance As New CWeeklyTimer
            With objInstance
                .Enable = Me.Enable
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy
                .OffPowerMode = Me.OffPowerMode
                .LunchTime = Me.LunchTime.Copy
                .OverTime = Me.OverTime.Copy
                .Permission = Me.Permission.Copy
                .LearningSetting = Me.LearningSetting.Copy
            End With
            Return objInstance
        End Function


        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            ' Declared Overloads rather than Overrides, so it runs only when the argument is typed
            ' as CWeeklyTimer; a call through an Object reference uses the inherited comparison.
            ' It returns False at the first differing field in declaration order, and objInfo and
            ' this instance's fields must not be Nothing because each step calls a method on them.
            With objInfo
                ' The string compare is ordinal and case-sensitive, so "True" and "true" count as
                ' different here even though IsEnable reads both as True.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) = False Then
                    Return False
                ElseIf Me.OffPowerMode.Equals(.OffPowerMode) = False Then
                    Return False
                ElseIf Me.LunchTime.Equals(.LunchTime) = False Then
                    Return False
                ElseIf Me.OverTime.Equals(.OverTime) = False Then
                    Return False
                ElseIf Me.Permission.Equals(.Permission) = False Then
                    Return False
                ElseIf Me.LearningSetting.Equals(.LearningSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>有効無効フラグアクセサ</summary>
        ''' <remarks>XMLシリアライザの対象外となる</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType applies Boolean conversion to the text, so "True", "false" or a numeric
                ' string such as "0" convert, while an empty or unrecognized string throws
                ' InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", which the Enable property then serializes.
                myEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Maps the OffPowerMode text to the enum by exact, case-sensitive match with the literal
        ''' on the left, so Nothing, "sleep" or any other value gives Unknown instead of throwing.
        ''' </summary>
        Public Function GetOffpowerMode() As OffPowerModeEnum
            If "ErPAutoPowerOff".Equals(OffPowerMode) Then
                Return OffPowerModeEnum.ErPAutoPowerOff
            ElseIf "Sleep".Equals(OffPowerMode) Then
                Return OffPowerModeEnum.Sleep
            Else
                Return OffPowerModeEnum.Unknown
            End If
        End Function

    End Class
End Namespace
