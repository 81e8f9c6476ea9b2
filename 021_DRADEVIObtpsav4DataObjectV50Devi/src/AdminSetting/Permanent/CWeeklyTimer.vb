' Holds the weekly timer's result: an enable flag kept as a string, a collection of per-schedule
' settings, an off-power mode string, and lunch, overtime, permission and learning sub-settings.
' Copy deep-copies each nested object through its own Copy. Equals compares the seven members in
' order and hands the nested ones to their own Equals. IsEnable and GetOffpowerMode turn the
' stored strings into a Boolean and an enum. The XML type name is fixed as WeeklyTimer and does
' not follow the class name.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent


''' <summary>
''' Weekly Timer(自動)の結果クラスを表します。
''' </summary>
''' <remarks></remarks>
<XmlType(TypeName:="WeeklyTimer")> _
Public Class CWeeklyTimer

#Region "プロパティ変数"

	''' <summary>
	''' Enable starts as "False" and OffPowerMode as "ErPAutoPowerOff", and every nested member
	''' starts as a new object, so a fresh instance can be copied, compared and read through
	''' IsEnable without a null check.
	''' </summary>
	Private myEnable As String = "False"
	Private myWeeklyTimerSettingList As New Parameter.CWeeklyTimerSettingCollection
    Private myOffPowerMode As String = "ErPAutoPowerOff"
	Private myLunchTime As New Parameter.CLunchTime
	Private myOverTime As New Parameter.COverTime
	Private myPermission As New Parameter.CPermission
	Private myLearningSetting As New Parameter.CLearningSetting

#End Region

#Region "プロパティ"

	''' <summary>
    ''' Weekly Timer(自動)機能の使用可否を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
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
	''' Weekly Timer(自動)設定の結果コレクションを取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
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
    ''' ErP自動切電力モードを取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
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
	''' 昼休み時算出除外時間設定の結果を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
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
	''' 残業時間設定の結果を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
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
	''' 許可設定の結果を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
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
	''' 学習機能設定の結果を取得または設定します。
	''' </summary>
	''' <value>設定値</value>
	''' <returns>設定値</returns>
	''' <remarks></remarks>
	Public Property LearningSetting() As Parameter.CLearningSetting
		Get
			Return Me.myLearningSetting
		End Get
		Set(ByVal Value As Parameter.CLearningSetting)
			Me.myLearningSetting = Value
		End Set
	End Property

#End Region

#Region "public Function"

    ''' <summary>
    '''   インスタンスの複製を作成します。
    ''' </summary>
    ''' <returns> インスタンスの複製 </returns>
	''' <remarks></remarks>
    Public Function Copy() As CWeeklyTimer

        Dim objNew As New CWeeklyTimer
        With objNew
            .Enable = Me.Enable
            ' The collection and the four sub-settings are copied through their own Copy, not
            ' shared, so edits to the copy do not reach the source.
            .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy
            .OffPowerMode = Me.OffPowerMode
            .LunchTime = Me.LunchTime.Copy
            .OverTime = Me.OverTime.Copy
            .Permission = Me.Permission.Copy
            .LearningSetting = Me.LearningSetting.Copy
        End With

        Return objNew

    End Function

    ''' <summary>
    '''   同じ値を保持しているか評価します。 
    ''' </summary>
    ''' <param name="objInfo"> 評価対象のインスタンス </param>
    ''' <returns>
    '''   true : 同じ値を保持している 
    '''   false: 保持している値が異なる
    ''' </returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean

        ' Comparison stops at the first mismatch; objInfo must not be Nothing. Overloads keeps the
        ' inherited Equals(Object), which still compares references.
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

    ''' <summary>Weekly Timer(自動)機能の使用可否を表すフラグを取得または設定します。</summary>
    ''' <value>true: 使用する</value>
    ''' <returns>true: 使用する</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CType from String to Boolean accepts "True" or "False" in any case, and numeric
            ' text, where "0" gives False and other numbers give True; other text such as "yes"
            ' throws InvalidCastException.
            Return CType(Me.myEnable, Boolean)
        End Get
        Set(ByVal value As Boolean)
            ' Writing True stores "True" and False stores "False", the same form as the default,
            ' so a round trip through IsEnable keeps Enable readable. XmlIgnore leaves only Enable
            ' in the XML.
            Me.myEnable = CType(value, String)
        End Set
    End Property

    ''' <summary>
    ''' ErP自動切電力モードを返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOffpowerMode() As OffPowerModeEnum
        ' Matching is exact and case-sensitive: "ErPAutoPowerOff" gives ErPAutoPowerOff and
        ' "Sleep" gives Sleep. Anything else, including "sleep" or Nothing, gives Unknown, because
        ' String.Equals returns False for Nothing.
        If "ErPAutoPowerOff".Equals(Me.OffPowerMode) Then
            Return OffPowerModeEnum.ErPAutoPowerOff
        ElseIf "Sleep".Equals(Me.OffPowerMode) Then
            Return OffPowerModeEnum.Sleep
        Else
            ' Unknown has the implicit value 2, after ErPAutoPowerOff = 0 and Sleep = 1.
            Return OffPowerModeEnum.Unknown
        End If
    End Function

    ''' <summary> オフパワーモード列挙 </summary>
    Public Enum OffPowerModeEnum
        ''' <summary> ErP自動切電力 </summary>
        ErPAutoPowerOff = 0
        ''' <summary> スリープ </summary>
        Sleep
        ''' <summary> その他 </summary>
        Unknown
    End Enum
End Class
End Namespace
