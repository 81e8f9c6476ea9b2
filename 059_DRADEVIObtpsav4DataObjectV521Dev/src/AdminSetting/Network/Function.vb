' Holds network administration settings as XML-serializable data objects: general TCP/IP (IPv4
' address, DNS, IPv6, IPsec), a TCP socket, a list of SNMP users, WebDAV, web services and Windows
' networking. On/off flags are stored as strings, using either "On"/"Off" or "True"/"False"
' depending on the class. XmlIgnore Boolean properties translate that text to and from True/False,
' so the serialized form only ever holds the string. Each class has a Copy that builds a fresh
' instance and duplicates nested parameter objects through their own Copy. Each also has an Equals
' overload that compares member by member, or item by item for the user list, and returns False at
' the first difference. The XmlType attributes give the classes XML type names without the leading
' C.
Namespace AdminSetting.Network

    ''' <summary>
    ''' General TCP/IP settings. The plain string and object properties are what XmlSerializer reads
    ''' and writes, while IsIpv6Enable is only a Boolean view over the IPv6 flag text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region "Private Property"
        ''' <summary>
        ''' Enable uses "True"/"False" text, unlike the IPv6 flag in this class, which uses
        ''' "On"/"Off". No Boolean wrapper is provided for it here.
        ''' </summary>
        Private myEnable As String = "False"
        Private myAddress As New Parameter.CTCPAddress
        Private myDns As New Parameter.CDns

        ''' <summary>
        ''' New instances start with IPv6 on. The constant can be used here although it is declared
        ''' further down, because constants are resolved at compile time.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New Parameter.CIpv6Address

        Private myIpsec As New Parameter.CIpsec
#End Region

#Region " Public Const "
        ''' <summary>
        ''' These two values are the only ones the IsIpv6Enable setter writes. The Ipv6Enable string
        ''' setter accepts any text without checking it.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

#Region "Public Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        Public Property Address() As Parameter.CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As Parameter.CTCPAddress)
                myAddress = Value
            End Set
        End Property

        Public Property Dns() As Parameter.CDns
            Get
                Return myDns
            End Get
            Set(value As Parameter.CDns)
                myDns = value
            End Set
        End Property

        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property

        Public Property Ipv6Address() As Parameter.CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As Parameter.CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property

        Public Property Ipsec As Parameter.CIpsec
            Get
                Return myIpsec
            End Get
            Set
                myIpsec = Value
            End Set
        End Property

#End Region

#Region "Public Method"

        ''' <summary>
        ''' Nested objects are copied through their own Copy methods instead of assigning the same
        ''' references. The two flag strings are assigned directly, which is enough because strings
        ''' cannot be changed in place.
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            'Create Instance
            Dim objCopy As New CTcpipGeneral

            'Copy
            With objCopy
                .Enable = Me.Enable
                .Address = Me.Address.Copy
                .Dns = Me.Dns.Copy
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy
                .Ipsec = Me.Ipsec.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither object may hold a Nothing member; the first
        ''' member read would throw NullReferenceException. String members are compared with
        ''' String.Equals, which is ordinal and case-sensitive, so "on" and "On" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.Dns.Equals(.Dns) Then Return False
                If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then Return False
                If Not Me.Ipv6Address.Equals(.Ipv6Address) Then Return False
                ' Unlike the lines above, this one has no Me prefix, but it still reads this
                ' instance's Ipsec, so the comparison is the same.
                If Not Ipsec.Equals(.Ipsec) Then Return False
            End With

            Return True

        End Function
#End Region

        ''' <summary>
        ''' Excluded from XML so the IPv6 state is written only once, through the Ipv6Enable string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact text "On" reads as True. For example, "Off", "True" or a
                ' lowercase "on" loaded from XML all read as False.
                Return (Me.myIpv6Enable = Ipv6Enable_On)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myIpv6Enable = Ipv6Enable_On
                Else
                    Me.myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

    End Class


    ''' <summary>
    ''' TCP socket settings. Flags are kept as "True"/"False" text and port numbers as strings; no
    ''' range or format check is done on any of them.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="TcpSocket")> _
    Public Class CTcpSocket

#Region "Private Property"
        Private myEnable As String = "False"
        Private myPortNo As String = ""
        ''' <summary>
        ''' A Boolean is assigned to a String here, which compiles only with Option Strict Off. The
        ''' implicit conversion stores "False", matching the literal default of myEnable.
        ''' </summary>
        Private myUserSslTsl As String = False
        Private mySslPortNo As String = ""
        Private myAsciiMode As String = False
        Private myAsciiModePortNo As String = ""
#End Region

#Region "Public Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal Value As String)
                myAsciiMode = Value
            End Set
        End Property

        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal Value As String)
                myAsciiModePortNo = Value
            End Set
        End Property

#End Region

#Region "Public Method"

        ''' <summary>
        ''' All six members are strings, so plain assignment produces an independent copy. There are
        ''' no nested objects that need their own Copy.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            'Create Instance
            Dim objCopy As New CTcpSocket

            'Copy
            With objCopy
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .UserSslTsl = Me.UserSslTsl
                .SslPortNo = Me.SslPortNo
                .AsciiMode = Me.AsciiMode
                .AsciiModePortNo = Me.AsciiModePortNo
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' objInfo and every string member must be non-Nothing, or the comparison throws. The
        ''' comparison is ordinal, so "false" loaded from XML does not equal the default "False".
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.AsciiMode.Equals(.AsciiMode) Then Return False
                If Not Me.AsciiModePortNo.Equals(.AsciiModePortNo) Then Return False
            End With

            Return True

        End Function

#End Region

        ''' <summary>
        ''' CType converts the stored text. "True" and "False" convert in any letter case, while
        ''' text such as "On" throws InvalidCastException. The Boolean getters in this class
        ''' therefore depend on the strings having been written in that form.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False". This keeps the
                ' text in the form the getter above can convert back.
                Me.myEnable = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same conversion rule as IsEnable: text that is not a Boolean form throws instead
                ' of returning False.
                Return CType(Me.myUserSslTsl, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myUserSslTsl = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CType(Me.myAsciiMode, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' The stored "True"/"False" text is what the AsciiMode string property returns and
                ' what XmlSerializer writes.
                Me.myAsciiMode = Value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Typed wrapper over CollectionBase holding SNMP users. Every member goes through the List
    ''' property and casts back to CSnmpUser. Callers look users up by their AccessType text, such
    ''' as "ReadWrite" or "ReadOnly".
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list. The cast relies on only CSnmpUser objects having been added
                ' through this class.
                Return CType(List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal Value As Parameter.CSnmpUser)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the user was stored, which is the old Count for an append.
        ''' For example, the first Add returns 0.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each user is duplicated through its own Copy and added in the same order. The copy
        ''' therefore compares equal position by position under Equals below.
        ''' </summary>
        Public Function Copy() As CUserList

            'Create Instance
            Dim objCopy As New CUserList

            For index As Integer = 0 To Me.Count - 1
                objCopy.Add(Me.Item(index).Copy)
            Next

            Return objCopy

        End Function

        ''' <summary>
        ''' Unlike the Equals overloads of the other classes here, this one returns False for
        ''' Nothing instead of throwing. A count mismatch also returns False before any item is
        ''' compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                ' The comparison is positional. Two lists holding the same users in a different
                ' order, for example [ReadWrite, ReadOnly] against [ReadOnly, ReadWrite], are not
                ' equal. The call goes through the other list's item, so that item must not be
                ' Nothing.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
            Next

            Return True

        End Function

        ''' <summary>
        ''' Linear scan that returns the first user whose AccessType matches the text exactly, or
        ''' Nothing when none matches. Callers such as IsSetPassword must handle that Nothing.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser

            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).AccessType = _AccessType Then
                    Return Me.Item(index)
                End If
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Returns -1 when no user matches. With duplicate access types the first index wins.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer

            ' This scan has the same match rule and order as GetItemByAccessType. The index
            ' returned therefore points at the same user that method returns for the same text.
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).AccessType = _AccessType Then
                    Return index
                End If
            Next

            Return -1

        End Function

        ''' <summary>
        ''' Returns True if either the "ReadWrite" user or the "ReadOnly" user has an authentication
        ''' or privacy password enabled. Both users must be in the list: a missing one makes
        ''' GetItemByAccessType return Nothing, and the property read then throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            Dim objUser As Parameter.CSnmpUser

            objUser = GetItemByAccessType("ReadWrite")
            ' Or does not short-circuit, so both properties are always read. For example, a
            ' ReadWrite user with only the privacy password enabled returns True here, and the
            ' ReadOnly user is never looked up.
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            ' This lookup is reached only when the ReadWrite user has neither password enabled.
            objUser = GetItemByAccessType("ReadOnly")
            If objUser.IsEnableAuthPassword Or objUser.IsEnablePrivacyPassword Then
                Return True
            End If

            Return False
        End Function
    End Class


    ''' <summary>
    ''' WebDAV settings. The on/off flags use "On"/"Off" text, with IsEnable and IsChunkSendEnable
    ''' as Boolean views over it. The remaining values are kept as strings or nested parameter
    ''' objects.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting

#Region "Private Property"
        ''' <summary>
        ''' WebDAV and chunked sending both start switched off. The time-out starts at the text "5"
        ''' and the certification character set at the "Other" value.
        ''' </summary>
        Private myEnable As String = FUNC_STATUS_OFF
        Private myProxy As New Parameter.CWebDavProxy
        Private myRemoteCareProxy As New Parameter.CRemoteCareProxy
        Private myTimeOut As String = "5"
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
        Private myVerificationStrength As New Parameter.CVerificationStrength
        Private myChunkSend As String = FUNC_STATUS_OFF
#End Region

#Region " Enum "
        'Function Status
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region "Public Const"
        ''' <summary>
        ''' The two values the code names for CertificationCharSet. The property setter itself
        ''' accepts any text.
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
#End Region

#Region "Public Property"

        ''' <summary>
        ''' The element names given here are the same as the property names. RemoteCareProxy and
        ''' VerificationStrength, which have no attribute, are still serialized under their property
        ''' names.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As Parameter.CWebDavProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal Value As Parameter.CWebDavProxy)
                Me.myProxy = Value
            End Set
        End Property

        Public Property RemoteCareProxy() As Parameter.CRemoteCareProxy
            Get
                Return Me.myRemoteCareProxy
            End Get
            Set(ByVal Value As Parameter.CRemoteCareProxy)
                Me.myRemoteCareProxy = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return Me.myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                Me.myCertificationCharSet = Value
            End Set
        End Property

        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return Me.myChunkSend
            End Get
            Set(ByVal Value As String)
                Me.myChunkSend = Value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Proxy, RemoteCareProxy and VerificationStrength are copied through their own Copy. The
        ''' four strings are assigned directly.
        ''' </summary>
        Public Function Copy() As CWebDavSetting
            'Create Instance
            Dim objCopy As New CWebDavSetting

            'Copy
            With objCopy
                .Enable = Me.Enable
                .Proxy = Me.Proxy.Copy
                .RemoteCareProxy = Me.RemoteCareProxy.Copy
                .TimeOut = Me.TimeOut
                .CertificationCharSet = Me.CertificationCharSet
                .VerificationStrength = Me.VerificationStrength.Copy
                .ChunkSend = Me.ChunkSend
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo and all nested members must be non-Nothing. Strings are compared ordinally, so
        ''' "5" and "05" count as different time-outs.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Proxy.Equals(.Proxy) Then Return False
                If Not Me.RemoteCareProxy.Equals(.RemoteCareProxy) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.CertificationCharSet.Equals(.CertificationCharSet) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.ChunkSend.Equals(.ChunkSend) Then Return False
            End With

            Return True
        End Function
#End Region

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any text except the exact "Off" reads as enabled. For example, a value of
                ' "False" read from XML makes IsEnable return True.
                If Me.myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so after any Boolean assignment the getter
                ' reads back the same value.
                If Value Then
                    Me.myEnable = FUNC_STATUS_ON
                Else
                    Me.myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Same rule as IsEnable: chunked sending reads as on for any text other than
                ' exactly "Off".
                If Me.myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myChunkSend = FUNC_STATUS_ON
                Else
                    Me.myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Groups the web service, print, scan, distributed scan and DPWS extension settings. It has no
    ''' flags of its own; Copy and Equals simply delegate to each of the five nested objects.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting

#Region "Private Property"
        Private myWebService As New Parameter.CWebService
        Private myPrintService As New Parameter.CPrintService
        Private myScanService As New Parameter.CScanService
        Private myDistributedScanSetting As New Parameter.CDistributedScanSetting

        Private myDpwsExtensionSetting As New Parameter.CDpwsExtensionSetting

#End Region

#Region "Public Property"

        Public Property WebService() As Parameter.CWebService
            Get
                Return Me.myWebService
            End Get
            Set(ByVal Value As Parameter.CWebService)
                Me.myWebService = Value
            End Set
        End Property

        Public Property PrintService() As Parameter.CPrintService
            Get
                Return Me.myPrintService
            End Get
            Set(ByVal Value As Parameter.CPrintService)
                Me.myPrintService = Value
            End Set
        End Property

        Public Property ScanService() As Parameter.CScanService
            Get
                Return Me.myScanService
            End Get
            Set(ByVal Value As Parameter.CScanService)
                Me.myScanService = Value
            End Set
        End Property

        Public Property DistributedScanSetting() As Parameter.CDistributedScanSetting
            Get
                Return Me.myDistributedScanSetting
            End Get
            Set(ByVal Value As Parameter.CDistributedScanSetting)
                Me.myDistributedScanSetting = Value
            End Set
        End Property

        Public Property DpwsExtensionSetting As Parameter.CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set
                myDpwsExtensionSetting = Value
            End Set
        End Property

#End Region

#Region "Public Method"

        ''' <summary>
        ''' All five members are nested objects, so each is duplicated through its own Copy and none
        ''' is shared with the original.
        ''' </summary>
        Public Function Copy() As CWebServiceSetting
            'Create Instance
            Dim objCopy As New CWebServiceSetting

            'Copy
            With objCopy
                .WebService = Me.WebService.Copy
                .PrintService = Me.PrintService.Copy
                .ScanService = Me.ScanService.Copy
                .DistributedScanSetting = Me.DistributedScanSetting.Copy
                .DpwsExtensionSetting = Me.DpwsExtensionSetting.Copy

            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo and every nested object must be non-Nothing. The result is True only when all
        ''' five nested Equals calls agree.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean

            With objInfo
                If Not Me.WebService.Equals(.WebService) Then Return False
                If Not Me.PrintService.Equals(.PrintService) Then Return False
                If Not Me.ScanService.Equals(.ScanService) Then Return False
                If Not Me.DistributedScanSetting.Equals(.DistributedScanSetting) Then Return False
                If Not Me.DpwsExtensionSetting.Equals(.DpwsExtensionSetting) Then
                    Return False
                End If
            End With

            Return True

        End Function


#End Region


    End Class


    ''' <summary>
    ''' Windows networking settings: workgroup, host name, comment, scan and print functions, WINS,
    ''' SMB server and direct hosting. Direct hosting uses "On"/"Off" text, while the private enable
    ''' flag uses "True"/"False".
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork

#Region "Private Property"
        Private myWorkGroup As String = ""
        Private myHost As String = ""
        Private myComment As String = ""
        Private myScanFunction As New Parameter.CScanFunction
        Private myPrintFunction As New Parameter.CPrintFunction
        Private myWins As New Parameter.CWins
        ''' <summary>
        ''' Holds "False" text. Because there is no public string property for it, XmlSerializer
        ''' does not write it. It is reached only through IsEnable, Copy and Equals.
        ''' </summary>
        Private myEnable As String = CType(False, String)
        Private mySmbServerSetting As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CSmbServerSetting
        ''' <summary>
        ''' Direct hosting starts off. IsEnableDirectHosting treats any other text as on.
        ''' </summary>
        Private myDirectHosting As String = FUNC_STATUS_OFF
#End Region

#Region " Enum "
        'Function Status
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region "Public Property"

        Public Property WorkGroup() As String
            Get
                Return Me.myWorkGroup
            End Get
            Set(ByVal Value As String)
                Me.myWorkGroup = Value
            End Set
        End Property

        Public Property Host() As String
            Get
                Return Me.myHost
            End Get
            Set(ByVal Value As String)
                Me.myHost = Value
            End Set
        End Property

        Public Property Comment() As String
            Get
                Return Me.myComment
            End Get
            Set(ByVal Value As String)
                Me.myComment = Value
            End Set
        End Property

        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                Return Me.myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanFunction)
                Me.myScanFunction = Value
            End Set
        End Property

        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                Return Me.myPrintFunction
            End Get
            Set(ByVal Value As Parameter.CPrintFunction)
                Me.myPrintFunction = Value
            End Set
        End Property

        Public Property Wins() As Parameter.CWins
            Get
                Return Me.myWins
            End Get
            Set(ByVal Value As Parameter.CWins)
                Me.myWins = Value
            End Set
        End Property

        ''' <summary>
        ''' The type is written with its full namespace, whereas the other members use the short
        ''' Parameter prefix.
        ''' </summary>
        Public Property SmbServerSetting() As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CSmbServerSetting
            Get
                Return Me.mySmbServerSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter.CSmbServerSetting)
                Me.mySmbServerSetting = Value
            End Set
        End Property

        Public Property DirectHosting() As String
            Get
                Return Me.myDirectHosting
            End Get
            Set(ByVal Value As String)
                Me.myDirectHosting = Value
            End Set
        End Property

#End Region

#Region "Public Method"

        ''' <summary>
        ''' myEnable is copied through the private field of the new instance, which is allowed
        ''' inside the same class. This is the only way the enable state carries over, since it has
        ''' no public string property.
        ''' </summary>
        Public Function Copy() As CWindowsNetwork
            'Create Instance
            Dim objCopy As New CWindowsNetwork

            'Copy
            With objCopy
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy
                .PrintFunction = Me.PrintFunction.Copy
                ' Without this line the copy would keep the constructor default "False" and so
                ' lose an enabled state.
                .myEnable = Me.myEnable
                .Wins = Me.Wins.Copy
                .SmbServerSetting = Me.SmbServerSetting.Copy
                .DirectHosting = Me.DirectHosting
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo and every member must be non-Nothing. The private myEnable is compared as well,
        ''' so two objects that serialize to the same XML can still be unequal here.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean

            With objInfo
                If Not Me.WorkGroup.Equals(.WorkGroup) Then Return False
                If Not Me.Host.Equals(.Host) Then Return False
                If Not Me.Comment.Equals(.Comment) Then Return False
                If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
                If Not Me.PrintFunction.Equals(.PrintFunction) Then Return False
                If Not Me.myEnable.Equals(.myEnable) Then Return False
                If Not Me.Wins.Equals(.Wins) Then Return False
                If Not Me.SmbServerSetting.Equals(.SmbServerSetting) Then Return False
                If Not Me.DirectHosting.Equals(.DirectHosting) Then Return False
            End With

            Return True

        End Function


#End Region

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only the exact text "Off" reads as disabled. For example, "False" reads as True
                ' here.
                If Me.myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", keeping the stored text in the form the getter tests
                ' for.
                If Value Then
                    Me.myDirectHosting = FUNC_STATUS_ON
                Else
                    Me.myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML like the other Boolean views. Here, though, the underlying myEnable
        ''' has no serialized string property either, so the enable state never reaches XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the stored "True"/"False" text. Text that is not a Boolean form throws
                ' InvalidCastException rather than returning False.
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
    End Class


End Namespace
