' Aggregates an enable flag, a collection of timer settings, and lunch-time, overtime and
' permission objects. Copy builds a new instance and fills each object member from that object's
' own Copy. Equals walks the same five members in order and stops at the first mismatch. IsEnable
' offers a Boolean view of the enable text and is skipped by the serializer.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses "WeeklyTimer" as the XML type name instead of the class name.
    ''' </summary>
    <XmlType(TypeName:="WeeklyTimer")> _
    Public Class CWeeklyTimer
        Private myEnable As String = "False"
        ''' <summary>
        ''' All four object fields start as new instances; Copy and Equals rely on this because they
        ''' call members on them without checks.
        ''' </summary>
        Private myWeeklyTimerSettingList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
        Private myLunchTime As CLunchTime = New CLunchTime
        Private myOverTime As COverTime = New COverTime
        Private myPermission As CPermission = New CPermission

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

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

        Public Property Permission() As CPermission
            Get
                Return myPermission
            End Get
            Set(ByVal value As CPermission)
                myPermission = value
            End Set
        End Property

        Public Function Copy() As CWeeklyTimer
            Dim objCopy As CWeeklyTimer

            objCopy = New CWeeklyTimer

            With objCopy
                .Enable = Me.Enable
                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy
                .LunchTime = Me.LunchTime.Copy
                .OverTime = Me.OverTime.Copy
                .Permission = Me.Permission.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            With objInfo
                ' Enable is checked as text, so "True" and "true" are unequal here even though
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
        ''' 設定有効フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                ' Throws InvalidCastException when the text is empty or is neither a Boolean word
                ' nor a number.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so a stored "true" becomes "True" after a round trip
                ' through this property.
                myEnable = CStr(value)
            End Set
        End Property

    End Class
End Namespace
