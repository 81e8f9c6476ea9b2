' Holds the weekly timer settings as an XML-serializable node with five members. They are an
' Enable flag stored as text, a collection of weekly timer entries, and three nested objects for
' lunch time, overtime and permission. Copy and Equals cover those five members in the same order.
' IsEnable gives a Boolean view of the same Enable field and is kept out of the XML.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CWeeklyTimer

        ''' <summary>
        ''' False.ToString gives "False", the same text CStr(False) produces, so a new instance
        ''' matches one whose IsEnable was set to False.
        ''' </summary>
        Private myEnable As String = False.ToString
        Private myWeeklyTimerSettingList As New CWeeklyTimerSettingCollection
        Private myLunchTime As New CLunchTime
        Private myOverTime As New COverTime
        Private myPermission As New CPermission

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
            Get
                Return Me.myWeeklyTimerSettingList
            End Get
            Set(ByVal value As CWeeklyTimerSettingCollection)
                Me.myWeeklyTimerSettingList = value
            End Set
        End Property
        Public Property LunchTime() As CLunchTime
            Get
                Return Me.myLunchTime
            End Get
            Set(ByVal value As CLunchTime)
                Me.myLunchTime = value
            End Set
        End Property
        Public Property OverTime() As COverTime
            Get
                Return Me.myOverTime
            End Get
            Set(ByVal value As COverTime)
                Me.myOverTime = value
            End Set
        End Property
        Public Property Permission() As CPermission
            Get
                Return Me.myPermission
            End Get
            Set(ByVal value As CPermission)
                Me.myPermission = value
            End Set
        End Property

        ''' <summary>
        ''' Enable is assigned directly; the collection and the three nested objects go through
        ''' their own Copy.
        ''' </summary>
        Public Function Copy() As CWeeklyTimer
            Dim outPut As New CWeeklyTimer
            With outPut
                .Enable = Me.Enable

                .WeeklyTimerSettingList = Me.WeeklyTimerSettingList.Copy()
                .LunchTime = Me.LunchTime.Copy()
                .OverTime = Me.OverTime.Copy()
                .Permission = Me.Permission.Copy()
            End With
            Return outPut
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch, in member order. Enable is compared as text, so "1"
        ''' and "True" differ here even though IsEnable reads both as True. A Nothing objInfo or a
        ''' Nothing member on this instance throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.WeeklyTimerSettingList.Equals(.WeeklyTimerSettingList) = False Then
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
            End With
            Return True
        End Function

        ' Enable
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any casing, and numeric text. It throws
                ' InvalidCastException on other text, such as an empty Enable.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so setting IsEnable to True and then reading Enable
                ' gives "True".
                Me.myEnable = CStr(value)
            End Set
        End Property

    End Class

End Namespace
