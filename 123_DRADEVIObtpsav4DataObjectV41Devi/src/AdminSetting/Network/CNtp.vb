' Holds NTP time-server settings as XML-serializable data: an enable flag, server address, port,
' polling time, and two on/off options for automatic time setting and IPv6 server address
' auto-obtain. Two Boolean encodings live side by side. The enable flag uses "True"/"False" read
' through CBool, while the two options use the codes COMMON_ON ("On") and COMMON_OFF ("Off"). The
' Is* wrappers are marked XmlIgnore, so only the string forms are serialized. Copy and Equals
' cover all six string members and need each of them to be non-Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="Ntp")> _
    Public Class CNtp

        ''' <summary>
        ''' Text flag in "True"/"False" form, unlike the On/Off options below.
        ''' </summary>
        Private myEnable As String
        Private myIpv6ServerAddressAutoObtain As String
        Private myServerAddress As String
        Private myPortNo As String
        ''' <summary>
        ''' Holds COMMON_ON or COMMON_OFF; reading IsAutoTimeSetting turns a Nothing or empty value
        ''' into COMMON_OFF.
        ''' </summary>
        Private myAutoTimeSetting As String
        Private myPollingTime As String


        ''' <summary>
        ''' Every string starts non-Nothing. The address, port and polling time start empty, and the
        ''' two options start as Off.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myIpv6ServerAddressAutoObtain = COMMON_OFF
            myServerAddress = ""
            myPortNo = ""
            myAutoTimeSetting = COMMON_OFF
            myPollingTime = ""
        End Sub

        Public Function Copy() As CNtp
            Dim theInfo As CNtp
            theInfo = New CNtp()
            With theInfo
                .Enable = Me.Enable
                .Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .AutoTimeSetting = Me.AutoTimeSetting
                .PollingTime = Me.PollingTime
            End With
            Copy = theInfo
        End Function

        ''' <summary>
        ''' Compares the raw strings ordinally, so an option stored as "" differs from one stored as
        ''' "Off". That difference lasts until IsAutoTimeSetting or IsIpv6ServerAddressAutoObtain is
        ''' read and rewrites the empty value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNtp) As Boolean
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

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal value As String)
                myIpv6ServerAddressAutoObtain = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal value As String)
                myAutoTimeSetting = value
            End Set
        End Property

        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal value As String)
                myPollingTime = value
            End Set
        End Property

        '使用可否（True/False)
        '	False…禁止
        '	True…使用可能
        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        '	off…Off, on…On
        <XmlIgnoreAttribute()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' Reading this property can change state: a Nothing or empty value is stored back
                ' as COMMON_OFF before the test. Example: when the XML gives an empty
                ' AutoTimeSetting, reading this returns False and leaves AutoTimeSetting equal to
                ' "Off", which changes what Equals and serialization see afterwards.
                If myAutoTimeSetting Is Nothing OrElse _
                    myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; any other value, such as "on" or "True",
                ' reads as False.
                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two codes, so after a set the field is never empty.
                If value = True Then
                    myAutoTimeSetting = COMMON_ON
                Else
                    myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        '	off…Off, on…On
        <XmlIgnoreAttribute()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Uses the same normalization as IsAutoTimeSetting: Nothing or empty becomes
                ' COMMON_OFF, and only the exact text "On" reads as True.
                If myIpv6ServerAddressAutoObtain Is Nothing OrElse _
                    myIpv6ServerAddressAutoObtain.Length = 0 Then
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
                If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
    End Class
End Namespace
