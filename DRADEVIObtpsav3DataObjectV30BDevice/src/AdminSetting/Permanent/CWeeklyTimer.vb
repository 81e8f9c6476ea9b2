' Holds the weekly timer settings: an Enable flag as text, a list of timer entries, and
' lunch-time, overtime and permission sub-settings, all serialized under the Permanent XML
' namespace. Copy clones every nested object through its own Copy, and Equals walks the same
' members in the same order, returning False at the first difference. IsEnable is a Boolean view
' over the same field that backs Enable, so a write through either property shows through the
' other.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' WeeklyTimer管理設定格納クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
Public Class CWeeklyTimer


    ''' <summary>
    ''' Kept as a string so the XML holds the text; the default "False" converts cleanly through
    ''' IsEnable.
    ''' </summary>
    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection
    Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
        Get
            Return myWeeklyTimerSettingList
        End Get
        Set(ByVal value As CWeeklyTimerSettingCollection)
            myWeeklyTimerSettingList = value
        End Set
    End Property

    Private myLunchTime As New CLunchTime
    Public Property LunchTime() As CLunchTime
        Get
            Return myLunchTime
        End Get
        Set(ByVal value As CLunchTime)
            myLunchTime = value
        End Set
    End Property

    Private myOverTime As New COverTime
    Public Property OverTime() As COverTime
        Get
            Return myOverTime
        End Get
        Set(ByVal value As COverTime)
            myOverTime = value
        End Set
    End Property

    Private myPermission As New CPermission
    Public Property Permission() As CPermission
        Get
            Return myPermission
        End Get
        Set(ByVal value As CPermission)
            myPermission = value
        End Set
    End Property

    ''' <summary>
    ''' オブジェクトの複製を行います。
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CWeeklyTimer
        Dim retObj As New CWeeklyTimer

        With retObj
            .Enable = Me.Enable
            ' Each object-typed member is cloned, not assigned, so the copy shares no mutable
            ' sub-object with this instance.
            .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
            .LunchTime = Me.LunchTime.Copy
            .OverTime = Me.OverTime.Copy
            .Permission = Me.Permission.Copy
        End With

        Return retObj
    End Function

    ''' <summary>
    ''' オブジェクトの比較を行います。
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい, False:等しくない</returns>
    Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
        With objInfo
            ' Enable is compared as text, so "true" and "True" count as different even though
            ' IsEnable reads both as True.
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then Return False
            If Not Me.LunchTime.Equals(.LunchTime) Then Return False
            If Not Me.OverTime.Equals(.OverTime) Then Return False
            If Not Me.Permission.Equals(.Permission) Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' Excluded from XML so that only Enable is written. The getter converts the text by the usual
    ''' VB rules: "True" or "true" give True, "0" gives False, and an empty or unrecognised string
    ''' throws InvalidCastException.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal value As Boolean)
            ' Converting a Boolean to a string always yields "True" or "False", so setting
            ' IsEnable normalizes the text; for example, an Enable of "true" reads as True and,
            ' written back, becomes "True".
            myEnable = CType(value, String)
        End Set
    End Property
End Class
End Namespace
