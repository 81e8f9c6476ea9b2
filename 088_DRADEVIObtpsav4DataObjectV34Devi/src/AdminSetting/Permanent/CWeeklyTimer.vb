' Bundles an enable flag with a collection of weekly timer entries and lunch-time, overtime and
' permission child objects, mapped to the XML type WeeklyTimer. Each child starts as a new
' instance, so its getter returns an object until a setter assigns Nothing. Copy and Equals walk
' the five members in the same order, and Equals stops at the first mismatch. IsEnable is a
' Boolean view over the same Enable string and is kept out of XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' Reflect Business Hours Setting on BT_Marine
''' </summary>
<System.Xml.Serialization.XmlType("WeeklyTimer")> _
Public Class CWeeklyTimer

    ''' <summary>
    ''' Text backing both Enable and IsEnable; the serializer writes only the Enable form.
    ''' </summary>
    Private myEnable As String = "False"
    Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection
    Private myLunchTime As New CLunchTime
    Private myOverTime As New COverTime
    Private myPermission As New CPermission

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
        Get
            Return myWeeklyTimerSettingList
        End Get
        Set(ByVal Value As CWeeklyTimerSettingCollection)
            myWeeklyTimerSettingList = Value
        End Set
    End Property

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
    ''' Copy this instance of CWeeklyTimer to other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CWeeklyTimer
        Dim Other As CWeeklyTimer = New CWeeklyTimer
        With Other
            .Enable = Me.Enable
            .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy
            .LunchTime = Me.LunchTime.Copy
            .OverTime = Me.OverTime.Copy
            .Permission = Me.Permission.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CWeeklyTimer 
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
        ' An objInfo of Nothing throws NullReferenceException. Enable is compared ordinally, so
        ' "True" and "true" count as different, even though IsEnable reads both as True.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) Then Return False
            If Not Me.LunchTime.Equals(.LunchTime) Then Return False
            If Not Me.OverTime.Equals(.OverTime) Then Return False
            If Not Me.Permission.Equals(.Permission) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Enable property
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Uses VB string-to-Boolean conversion: "True" and "False" in any case are accepted,
            ' and so is numeric text ("0" gives False, "1" gives True). Any other text throws
            ' InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr gives "True" or "False" in that exact casing, so setting IsEnable and then
            ' reading Enable returns one of those two strings.
            myEnable = CStr(Value)
        End Set
    End Property


End Class
End Namespace
