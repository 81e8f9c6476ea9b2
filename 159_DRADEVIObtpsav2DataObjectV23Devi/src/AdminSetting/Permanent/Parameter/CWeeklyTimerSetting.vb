' Describes one day's timer entry: an enable flag stored as text, a day code, and on and off times
' held in CCommonTimeAccessValue objects. Only the string Enable is serialized, while IsEnable
' converts it to and from Boolean and is kept out of the XML. Copy and Equals walk the same four
' members, and CWeeklyTimerSettingCollection finds entries by comparing Week against the day codes
' declared here.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSetting
        ''' <summary>
        ''' GetItemByWeek matches Week against these codes with an exact, case-sensitive comparison,
        ''' so a Week of "mon" is not found by Week_Monday.
        ''' </summary>
        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"

        Private myEnable As String = "False"
        ''' <summary>
        ''' Week starts empty, so a new entry matches none of the day codes until it is set.
        ''' </summary>
        Private myWeek As String = ""

        Private myOnTime As New CCommonTimeAccessValue()
        Private myOffTime As New CCommonTimeAccessValue()


        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Public Property Week() As String
            Get
                Return Me.myWeek
            End Get
            Set(ByVal Value As String)
                Me.myWeek = Value
            End Set
        End Property
        Public Property OnTime() As CCommonTimeAccessValue
            Get
                Return Me.myOnTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myOnTime = Value
            End Set
        End Property
        Public Property OffTime() As CCommonTimeAccessValue
            Get
                Return Me.myOffTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myOffTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        Public Function Copy() As CWeeklyTimerSetting
            Dim objDest As New CWeeklyTimerSetting()

            With objDest
                .Enable = Me.Enable
                .Week = Me.Week
                ' The time values go through their own Copy method instead of being assigned,
                ' while the strings can be assigned directly because they are immutable.
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy

            End With
            Return objDest
        End Function

        ''' <summary>
        ''' Is equals the specified object information?
        ''' </summary>
        ''' <param name="objInfo">Object information.</param>
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSetting) As Boolean
            ' objInfo must not be Nothing; the first differing member ends the comparison with
            ' False.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Week.Equals(.Week) = False Then Return False
                If Me.OnTime.Equals(.OnTime) = False Then Return False
                If Me.OffTime.Equals(.OffTime) = False Then Return False


            End With
            Return True
        End Function

        ''' <summary>
        ''' Work with IsEnable instead of myEnable
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Enable text that CBool cannot read as a Boolean makes this getter throw
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr yields "True" or "False", the same form as the default, so the serialized
                ' Enable keeps one format.
                myEnable = CStr(value)
            End Set
        End Property
    End Class
End Namespace
