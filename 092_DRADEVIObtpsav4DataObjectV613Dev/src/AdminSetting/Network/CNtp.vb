' Holds NTP client settings as strings, which XmlSerializer writes as they are under the type name
' Ntp. Two encodings exist side by side. Enable stores CStr of a Boolean, "True" or "False".
' AutoTimeSetting and Ipv6ServerAddressAutoObtain store COMMON_ON or COMMON_OFF. The XmlIgnore
' Boolean properties at the end convert between those strings and Boolean but are not serialized
' themselves. Copy and Equals cover the six string properties field by field.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp
        ''' <summary>
        ''' Only the exact text "On" counts as on in the Boolean views. Any other non-empty text,
        ''' such as "on" or "True", reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "Properties"
        ''' <summary>
        ''' Stored as Boolean text so IsEnable can parse it with CBool. The default "False" reads as
        ''' False.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
        ''' <summary>
        ''' Ipv6ServerAddressAutoObtain
        ''' </summary>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return Me.myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal value As String)
                Me.myIpv6ServerAddressAutoObtain = value
            End Set
        End Property

        Private myServerAddress As String = ""
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text, with no numeric parsing or range check in this class, so "" and "123" are
        ''' stored alike.
        ''' </summary>
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property
        Private myAutoTimeSetting As String = COMMON_OFF
        Public Property AutoTimeSetting() As String
            Get
                Return Me.myAutoTimeSetting
            End Get
            Set(ByVal value As String)
                Me.myAutoTimeSetting = value
            End Set
        End Property
        Private myPollingTime As String = ""
        Public Property PollingTime() As String
            Get
                Return Me.myPollingTime
            End Get
            Set(ByVal value As String)
                Me.myPollingTime = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' Strings are immutable, so assigning the references gives the copy independent values for
        ''' all six fields.
        ''' </summary>
        Public Function Copy() As CNtp
            Dim obj As New CNtp
            With obj
                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compares with String.Equals, which is ordinal and case-sensitive, so "True" and "true"
        ''' differ. objInfo and this instance's fields must not be Nothing. A Nothing field on
        ''' objInfo just compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.AutoTimeSetting.Equals(.AutoTimeSetting) Then Return False
                If Not Me.PollingTime.Equals(.PollingTime) Then Return False
            End With
            Return True
        End Function
#End Region
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text such as "0". Empty
                ' text or text such as "On" raises InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True", the same form the getter reads back.
                Me.myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' NtpIsAutoTimeSetting
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Turns a missing or empty value into COMMON_OFF inside the getter, which changes
                ' stored state. An instance holding "" becomes equal to one holding "Off" only
                ' after this property has been read.
                If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If
                ' Ordinal match against "On", so "ON" or "True" both return False.
                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF, so a value set here reads back unchanged
                ' through the getter.
                If value Then
                    Me.myAutoTimeSetting = COMMON_ON
                Else
                    Me.myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Uses the same rule as IsAutoTimeSetting: Nothing or "" becomes COMMON_OFF as a
                ' side effect of reading.
                If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
                If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
