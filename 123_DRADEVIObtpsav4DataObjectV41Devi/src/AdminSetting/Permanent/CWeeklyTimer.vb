' Holds a weekly timer configuration: an enable flag stored as text, a collection of per-time-slot
' settings, and lunch-time, overtime and permission settings. XmlType names the serialized type
' "WeeklyTimer". IsEnable, which XmlSerializer ignores, converts the enable text to and from
' Boolean. Copy duplicates every nested object through its own Copy, and Equals compares field by
' field, needing non-Nothing fields and a non-Nothing argument.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' WeeklyTimerクラス
''' </summary>
''' <remarks></remarks>
<XmlType(TypeName:="WeeklyTimer")> _
Public Class CWeeklyTimer

#Region "Private Field"

    ''' <summary>
    ''' CStr(False) stores "False", which IsEnable parses back to False.
    ''' </summary>
    Private myEnable As String = CStr(False)
    ''' <summary>
    ''' The nested settings are created eagerly so that Copy and Equals work on a new instance;
    ''' assigning Nothing through a property makes both throw.
    ''' </summary>
    Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection
    Private myLunchTime As New CLunchTime
    Private myOverTime As New COverTime
    Private myPermission As New CPermission

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'Empty
    End Sub
#End Region

#Region "Property"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property
    ''' <summary>
    ''' 各時間帯ごとの設定:タイマーID、開始時間、モード等
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
        Get
            Return myWeeklyTimerSettingList
        End Get
        Set(ByVal value As CWeeklyTimerSettingCollection)
            myWeeklyTimerSettingList = value
        End Set
    End Property

    Public Property LunchTime() As CLunchTime
        Get
            Return myLunchTime
        End Get
        Set(ByVal value As CLunchTime)
            myLunchTime = value
        End Set
    End Property

    Public Property OverTime() As COverTime
        Get
            Return myOverTime
        End Get
        Set(ByVal value As COverTime)
            myOverTime = value
        End Set
    End Property

    ''' <summary>
    ''' Log/Status
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Permission() As CPermission
        Get
            Return myPermission
        End Get
        Set(ByVal value As CPermission)
            myPermission = value
        End Set
    End Property
#End Region

#Region "Public Function"
    ''' <summary>
    ''' オブジェクトコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CWeeklyTimer
        ' Enable is an immutable string and is shared; the four nested objects are each duplicated
        ' through their own Copy.
        Dim returnObj As New CWeeklyTimer
        With returnObj
            .Enable = Enable
            .WeeklyTimerSettingList = WeeklyTimerSettingList.Copy()
            .LunchTime = LunchTime.Copy()
            .OverTime = OverTime.Copy()
            .Permission = Permission.Copy()
        End With
        Return returnObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
        ' objInfo must not be Nothing. Returns False at the first difference, checking enable,
        ' then the setting list, lunch time, overtime and permission.
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then Return False
            If Not LunchTime.Equals(.LunchTime) Then Return False
            If Not OverTime.Equals(.OverTime) Then Return False
            If Not Permission.Equals(.Permission) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "VoidProperty"

    ''' <summary>
    ''' WeeklyTimer
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Set(ByVal value As Boolean)
            ' CStr writes "True" or "False", so Enable holds one of those texts after a Boolean
            ' assignment.
            myEnable = CStr(value)
        End Set
        Get
            ' CBool parses "True"/"False" and numeric text; other text stored through Enable
            ' throws InvalidCastException here.
            Return CBool(myEnable)
        End Get
    End Property

#End Region

End Class
End Namespace
