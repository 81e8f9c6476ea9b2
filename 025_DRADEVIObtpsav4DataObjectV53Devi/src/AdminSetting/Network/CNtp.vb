' Holds the time-server settings under the XML type name "Ntp". All values are strings. Enable
' uses "True"/"False" text, while AutoTimeSetting and Ipv6ServerAddressAutoObtain use the
' COMMON_ON and COMMON_OFF text. The XmlIgnore'd Boolean properties convert between the stored
' text and Boolean, and two of them store a default of "Off" when the stored value is empty. Copy
' and Equals cover all six serialized string properties.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp
        Private myEnable As String
        Private myIpv6ServerAddressAutoObtain As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myAutoTimeSetting As String
        Private myPollingTime As String

        ''' <summary>
        ''' Text used by AutoTimeSetting and Ipv6ServerAddressAutoObtain. Enable does not use these
        ''' values; it uses "True"/"False".
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Ipv6ServerAddressAutoObtain = Me.myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal value As String)
                Me.myIpv6ServerAddressAutoObtain = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                ServerAddress = myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property AutoTimeSetting() As String
            Get
                AutoTimeSetting = myAutoTimeSetting
            End Get
            Set(ByVal Value As String)
                myAutoTimeSetting = Value
            End Set
        End Property

        Public Property PollingTime() As String
            Get
                PollingTime = myPollingTime
            End Get
            Set(ByVal Value As String)
                myPollingTime = Value
            End Set
        End Property

        Public Sub New()
            ' Enable starts as "False" and both On/Off settings start as "Off". The address, port
            ' and polling time start empty.
            myEnable = "False"
            myIpv6ServerAddressAutoObtain = COMMON_OFF
            myServerAddress = ""
            myPortNo = ""
            myAutoTimeSetting = COMMON_OFF
            myPollingTime = ""
        End Sub

        ''' <summary>
        ''' All six properties are strings, and .NET strings are immutable, so assigning them is
        ''' enough to make an independent copy.
        ''' </summary>
        Public Function Copy() As CNtp
            Dim objInfo As CNtp
            Dim bufNtp As CNtp

            objInfo = New CNtp

            bufNtp = objInfo
            With bufNtp
                .Enable = Enable
                .Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .AutoTimeSetting = AutoTimeSetting
                .PollingTime = PollingTime
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Needs objInfo and all six properties here to be non-Nothing. Comparison is ordinal and
        ''' case-sensitive, so "on" and "On" count as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean
            Dim buf As CNtp

            buf = objInfo
            If Not Enable.Equals(buf.Enable) Then Return False
            If Not Ipv6ServerAddressAutoObtain.Equals(buf.Ipv6ServerAddressAutoObtain) Then Return False
            If Not ServerAddress.Equals(buf.ServerAddress) Then Return False
            If Not PortNo.Equals(buf.PortNo) Then Return False
            If Not AutoTimeSetting.Equals(buf.AutoTimeSetting) Then Return False
            If Not PollingTime.Equals(buf.PollingTime) Then Return False

            buf = Nothing

            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the "True"/"False" text; a value such as "On" in myEnable raises
                ' InvalidCastException here.
                Dim bufEnable As Boolean = myEnable
                Return bufEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Maps the On/Off text to Boolean. Only the exact string "On" gives True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' A Nothing or empty value is replaced by "Off" in the field itself. So reading
                ' this property changes what AutoTimeSetting, Equals and the XML will see
                ' afterwards; for example "" becomes "Off" and the property returns False.
                If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If
                ' The comparison is case-sensitive, so "on" or "ON" read as False.
                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores COMMON_ON or COMMON_OFF, never "True"/"False", keeping this field in the
                ' On/Off form the getter expects.
                If value = True Then
                    myAutoTimeSetting = CNtp.COMMON_ON
                Else
                    myAutoTimeSetting = CNtp.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Works the same way as IsAutoTimeSetting: Nothing or empty is rewritten to "Off" on read,
        ''' only "On" reads as True, and the setter stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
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
                If value = True Then
                    myIpv6ServerAddressAutoObtain = CNtp.COMMON_ON
                Else
                    myIpv6ServerAddressAutoObtain = CNtp.COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
