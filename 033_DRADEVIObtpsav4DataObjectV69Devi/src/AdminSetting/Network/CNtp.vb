' Holds time-server settings as XML-serializable text under the type name Ntp. Two flag
' conventions sit side by side. Enable holds "True" or "False" and is parsed by CType.
' AutoTimeSetting and Ipv6ServerAddressAutoObtain hold the COMMON_ON or COMMON_OFF strings, and
' their XmlIgnore Boolean properties map them. Copy duplicates the six string properties, and
' Equals compares the same six in order.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' NTP設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ntp")> _
Public Class CNtp
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = CType(False, String)

        ''' <summary>
        ''' IPv6 Server Address auto obtain
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Starts at COMMON_OFF and is stored as "On" or "Off" text, unlike myEnable, which holds
        ''' "True" or "False".
        ''' </summary>
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF

        ''' <summary>
        ''' Server address
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerAddress As String = ""

        ''' <summary>
        ''' Port number
        ''' </summary>
        ''' <remarks></remarks>
        Private myPortNo As String = ""

        ''' <summary>
        ''' Automatic time setting
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutoTimeSetting As String = COMMON_OFF

        ''' <summary>
        ''' Polling interval (hours)
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingTime As String = ""

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Defaults to "False" through CType(False, String); IsEnable parses this text.
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Not checked here. Text VB cannot convert to Boolean makes IsEnable throw on
                ' read.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' IPv6 Server Address auto obtain
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal value As String)
                ' Any string is kept. IsIpv6ServerAddressAutoObtain treats everything except the
                ' exact "On" as False.
                myIpv6ServerAddressAutoObtain = value
            End Set
        End Property

        ''' <summary>
        ''' Server address
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' Port number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Automatic time setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoTimeSetting() As String
            Get
                Return myAutoTimeSetting
            End Get
            Set(ByVal value As String)
                ' Any string is kept. An empty value is turned into "Off" the next time
                ' IsAutoTimeSetting is read.
                myAutoTimeSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Polling interval (hours)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PollingTime() As String
            Get
                Return myPollingTime
            End Get
            Set(ByVal value As String)
                ' Kept as text and empty by default; nothing in this class parses or bounds it.
                myPollingTime = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CNtp
            ' All six properties are immutable strings, so this flat assignment already gives an
            ' object that shares no mutable state with the source.
            Dim objInfo As CNtp = New CNtp()
            With objInfo
                .Enable = Enable
                .Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .AutoTimeSetting = AutoTimeSetting
                .PollingTime = PollingTime
            End With
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CNtp instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            ' Compares the same six fields with ordinal, case-sensitive String.Equals and stops at
            ' the first difference. A Nothing argument or a Nothing field on this side throws
            ' NullReferenceException.
            With objInfo
                If Not (Enable.Equals(.Enable)) Then Return False
                If Not (Ipv6ServerAddressAutoObtain.Equals(.Ipv6ServerAddressAutoObtain)) Then Return False
                If Not (ServerAddress.Equals(.ServerAddress)) Then Return False
                If Not (PortNo.Equals(.PortNo)) Then Return False
                If Not (AutoTimeSetting.Equals(.AutoTimeSetting)) Then Return False
                If Not (PollingTime.Equals(.PollingTime)) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType from String accepts "True" or "False" in any case, and numeric text with 0
                ' meaning False. An empty string or other text throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so the value round-trips through Enable.
                myEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Automatic time setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoTimeSetting() As Boolean
            Get
                ' A missing or empty value is normalized to Off and written back to the field.
                ' Reading this property therefore changes state: AutoTimeSetting then returns
                ' "Off" instead of "", and Equals against an untouched copy holding "" now returns
                ' False.
                If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then
                    myAutoTimeSetting = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; "on", "True" or "1" all give False.
                If myAutoTimeSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so after any assignment the field holds "On" or
                ' "Off".
                If value Then
                    myAutoTimeSetting = COMMON_ON
                Else
                    myAutoTimeSetting = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' IPv6 Server Address auto obtain
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6ServerAddressAutoObtain() As Boolean
            Get
                ' Same write-back normalization as IsAutoTimeSetting, so a read can turn "" or
                ' Nothing into "Off" and change later Equals results.
                If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
                ' Ordinal comparison, so only "On" exactly counts as True.
                If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Maps True to "On" and False to "Off", keeping the field within the two
                ' constants.
                If value Then
                    myIpv6ServerAddressAutoObtain = COMMON_ON
                Else
                    myIpv6ServerAddressAutoObtain = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
