' Holds the schedule part of the permanent administrator settings: an Enable flag kept as text, a
' CWeeklyTimerSettingCollection, and CLunchTime, COverTime and CPermission objects. XmlType gives
' the type the name WeeklyTimer for XmlSerializer, and IsEnable is a Boolean view over the Enable
' text that XmlIgnore keeps out of the XML. Copy deep-copies every nested object through its own
' Copy, and Equals compares Enable and then each nested object in the same order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' 【管理者設定(Permanent) - スケジュール[Schedule]】
    ''' </summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    <XmlType(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer
        Private myEnable As String
        Private myWeeklyTimerSettingList As CWeeklyTimerSettingCollection
        Private myLunchTime As CLunchTime
        Private myOverTime As COverTime

        Private myPermission As CPermission

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the list reference as is; Copy is what produces an independent list
        ''' through the collection's Copy.
        ''' </summary>
        Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
            Get
                Return myWeeklyTimerSettingList
            End Get
            Set(ByVal Value As CWeeklyTimerSettingCollection)
                myWeeklyTimerSettingList = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' ランチタイムのスケジュールを扱うプロパティです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------------------
        Public Property LunchTime() As CLunchTime
            Get
                Return myLunchTime
            End Get
            Set(ByVal Value As CLunchTime)
                myLunchTime = Value
            End Set
        End Property

        Public Property OverTime() As COverTime
            Get
                Return myOverTime
            End Get
            Set(ByVal Value As COverTime)
                myOverTime = Value
            End Set
        End Property

        Public Property Permission() As CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal Value As CPermission)
                myPermission = Value
            End Set
        End Property

        ''' <summary>
        ''' Every nested object gets a new instance so Copy and Equals can call into them directly;
        ''' Enable starts as "False" via Boolean.FalseString.
        ''' </summary>
        Public Sub New()
            myEnable = System.Boolean.FalseString
            myWeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            myLunchTime = New CLunchTime
            myOverTime = New COverTime
            myPermission = New CPermission
        End Sub

        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 内容を全てコピーしたインスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------------------
        Public Function Copy() As CWeeklyTimer
            ' The constructor's default nested objects are discarded and replaced by copies of
            ' this instance's, so the result shares none of these nested objects with the source.
            Dim newobjInfo As New CWeeklyTimer
            With newobjInfo
                .Enable = Me.Enable
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
                .LunchTime = Me.LunchTime.Copy()
                .OverTime = Me.OverTime.Copy()
                .Permission = Me.Permission.Copy()
            End With
            Return newobjInfo
        End Function

        ''' <summary>
        ''' Overloads Object.Equals with a typed parameter. Enable compares ordinally, so "False"
        ''' and "false" differ even though IsEnable reads both as False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then Return False
                If Not LunchTime.Equals(.LunchTime) Then Return False
                If Not OverTime.Equals(.OverTime) Then Return False
                If Not Permission.Equals(.Permission) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The getter converts the text to Boolean implicitly, and the setter writes the Boolean
        ''' back as text, so IsEnable = True stores "True". The stored Enable must be convertible,
        ''' as the default "False" is.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

    End Class
End Namespace
