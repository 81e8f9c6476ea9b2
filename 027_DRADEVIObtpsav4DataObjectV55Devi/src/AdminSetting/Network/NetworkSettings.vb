' Holds the network part of the admin settings as plain objects that XmlSerializer can read and
' write: a typed list of SNMP users, TCP socket options, WebDAV, Windows network and web service
' settings, plus parameter classes for search-attribute permission and admission address ranges.
' Most switches are stored as strings so they serialize as text, and XmlIgnore'd Boolean
' properties give a typed view over the same fields. Two conventions coexist: "True"/"False"
' strings read through CBool, and "On"/"Off" constants. Each class has a Copy that builds a new
' instance, with nested objects copied through their own Copy, and a typed Equals overload that
' compares field by field and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Typed wrapper over CollectionBase whose elements are CSnmpUser objects; the XmlType
    ''' attribute makes the serialized type name "UserList" instead of the class name.
    ''' </summary>
    <XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits CollectionBase
        Public Sub New()
        End Sub
        Default Public Property Item(ByVal index As Int32) As Parameter.CSnmpUser
            Get
                ' The cast relies on every element having entered through the typed Add or Insert;
                ' an index outside 0 to Count - 1 makes CollectionBase throw
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal value As Parameter.CSnmpUser)
                MyBase.List(index) = value
            End Set
        End Property


        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException, so a list can only hold real
        ''' user objects.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            ' Returns the position the user was appended at, which equals Count before the call;
            ' for example, adding to a list of 2 returns 2.
            Return MyBase.List.Add(value)
        End Function


        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Int32
            ' Matching goes through the elements' Equals(Object), so whether two distinct user
            ' objects count as the same depends on how CSnmpUser defines that method; the result
            ' is -1 when nothing matches.
            Return MyBase.List.IndexOf(value)
        End Function


        Public Sub Insert(ByVal index As Int32, ByVal value As Parameter.CSnmpUser)
            ' An index equal to Count appends at the end; a larger one throws
            ' ArgumentOutOfRangeException.
            MyBase.List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            ' Only the first matching element is removed; CollectionBase throws ArgumentException
            ' when the value is not in the list.
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return MyBase.List.Contains(value)
        End Function
        ''' <summary>
        ''' Builds a deep copy: each user is duplicated through its own Copy, in the same order, so
        ''' later edits to the copy do not reach this list's users.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim objInfo As New CUserList()

            For iLoop As Integer = 0 To Count - 1
                objInfo.Add(Item(iLoop).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads adds a CUserList-typed comparison beside the inherited Equals(Object), which
        ''' stays reference-based, so callers holding an Object reference do not reach this method.
        ''' The comparison is order-sensitive: the same users in a different order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = Me.Count Then
                Return False
            End If
            For iLoop As Integer = 0 To Count - 1
                ' Each pair is compared through the CSnmpUser's Equals, with the argument's
                ' element as receiver.
                If Not objInfo(iLoop).Equals(Me.Item(iLoop)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Linear scan that returns the first user whose AccessType equals the argument, or Nothing
        ''' when none does; later users with the same AccessType are never reached.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For iLoop As Integer = 0 To Count - 1
                If Item(iLoop).AccessType = _AccessType Then
                    Return Item(iLoop)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Same scan as GetItemByAccessType but returns the position, so the result can be passed
        ''' to Item or Insert.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For iLoop As Integer = 0 To Count - 1
                If Item(iLoop).AccessType = _AccessType Then
                    Return iLoop
                End If
            Next
            ' Returns -1 when no user matches.
            Return -1
        End Function

        ''' <summary>
        ''' The list must hold both a "ReadWrite" and a "ReadOnly" user: a missing one makes
        ''' GetItemByAccessType return Nothing and the property access below throws
        ''' NullReferenceException. The "ReadWrite" user is checked first, and the result is True as
        ''' soon as either user has authentication or privacy enabled.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            Dim objSnmpUser As Parameter.CSnmpUser = GetItemByAccessType("ReadWrite")
            ' Or is not short-circuiting, so both properties are read even when the first is True.
            If objSnmpUser.IsEnableAuthPassword Or objSnmpUser.IsEnablePrivacyPassword Then
                Return True
            End If
            objSnmpUser = GetItemByAccessType("ReadOnly")
            If objSnmpUser.IsEnableAuthPassword Or objSnmpUser.IsEnablePrivacyPassword Then
                Return True
            End If
            Return False
        End Function


    End Class
    ''' <summary>
    ''' Every value here is a string. The Boolean properties at the end convert the enable fields
    ''' with CBool, so those fields must hold text CBool accepts, such as "True", "False" or a
    ''' number.
    ''' </summary>
    <XmlType(TypeName:="TcpSocket")> _
    Public Class CTcpSocket
        Private myEnable As String = "False"

        Private myPortNo As String = ""

        ''' <summary>
        ''' Assigning the Boolean literal False to a String field stores "False", so this default
        ''' matches the "False" in myEnable and CBool reads it back as False.
        ''' </summary>
        Private myUserSslTsl As String = False
        Private mySslPortNo As String = ""

        Private myAsciiMode As String = False
        Private myAsciiModePortNo As String = ""
        Public Sub New()

        End Sub

        ''' <summary>
        ''' This raw string is what gets serialized; IsEnable is the typed view of the same field,
        ''' so setting Enable to text such as "" or "Yes" makes IsEnable throw InvalidCastException.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' The port numbers stay strings and default to "", and no conversion to a number happens
        ''' in this class.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        Public Property AsciiMode() As String
            Get
                Return myAsciiMode
            End Get
            Set(ByVal value As String)
                myAsciiMode = value
            End Set
        End Property

        Public Property AsciiModePortNo() As String
            Get
                Return myAsciiModePortNo
            End Get
            Set(ByVal value As String)
                myAsciiModePortNo = value
            End Set
        End Property



        ''' <summary>
        ''' Strings are immutable, so copying the references gives a copy that is fully independent
        ''' of this instance.
        ''' </summary>
        Public Function Copy() As CTcpSocket
            Dim objInfo As New CTcpSocket()

            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                .UserSslTsl = UserSslTsl
                .SslPortNo = SslPortNo
                .AsciiMode = AsciiMode
                .AsciiModePortNo = AsciiModePortNo
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "True" and "true" compare unequal here
        ''' even though IsEnable reads both as True. The argument and every field on both sides must
        ''' be non-Nothing, since each comparison calls a member on them.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If

                If Not UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                End If

                If Not SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If

                If Not AsciiMode.Equals(.AsciiMode) Then
                    Return False
                End If

                If Not AsciiModePortNo.Equals(.AsciiModePortNo) Then
                    Return False
                End If
            End With

            Return True
        End Function
        ''' <summary>
        ''' The setter stores the Boolean's string form, "True" or "False", so values written
        ''' through IsEnable always read back through CBool.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Same round trip as IsEnable, applied to the SSL/TLS switch.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = value
            End Set
        End Property

        ''' <summary>
        ''' Same round trip as IsEnable, applied to the ASCII mode switch.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAsciiMode() As Boolean
            Get
                Return CBool(myAsciiMode)
            End Get
            Set(ByVal value As Boolean)
                myAsciiMode = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' WebDAV settings using the "On"/"Off" convention for its switches, with nested proxy,
    ''' remote-care proxy and verification-strength objects that are copied and compared through
    ''' their own methods.
    ''' </summary>
    <XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting
        ''' <summary>
        ''' The constant used here is declared a few lines below; constants are resolved when the
        ''' code is compiled, so the initializer still gets "Off".
        ''' </summary>
        Private myEnable As String = FUNC_STATUS_OFF

        Private myProxy As New Parameter.CWebDavProxy
        Private myRemoteCareProxy As New Parameter.CRemoteCareProxy()

        ''' <summary>
        ''' Stored as the string "5"; nothing in this class parses or range-checks it.
        ''' </summary>
        Private myTimeOut As String = "5"

        ''' <summary>
        ''' The two values CertificationCharSet is meant to hold; new instances start with "Other".
        ''' </summary>
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
        Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER

        Private myVerificationStrength As New Parameter.CVerificationStrength()

        Private myChunkSend As String = FUNC_STATUS_OFF
        ''' <summary>
        ''' Only IsEnable and IsChunkSendEnable use these, and both read any value other than
        ''' exactly "Off" as enabled, so "", "on" or "OFF" all report True.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        <XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        <XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As Parameter.CWebDavProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As Parameter.CWebDavProxy)
                myProxy = value
            End Set
        End Property

        Public Property RemoteCareProxy() As Parameter.CRemoteCareProxy
            Get
                Return myRemoteCareProxy
            End Get
            Set(ByVal value As Parameter.CRemoteCareProxy)
                myRemoteCareProxy = value
            End Set
        End Property

        <XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        <XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal value As String)
                myCertificationCharSet = value
            End Set
        End Property
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property


        Public Sub New()

        End Sub

        <XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                Return myChunkSend
            End Get
            Set(ByVal value As String)
                myChunkSend = value
            End Set
        End Property

        ''' <summary>
        ''' The nested objects are copied through their own Copy so the new setting does not share
        ''' Proxy, RemoteCareProxy or VerificationStrength instances with this one; the string
        ''' fields are immutable and can be shared.
        ''' </summary>
        Public Function Copy() As CWebDavSetting
            Dim objInfo As New CWebDavSetting()

            With objInfo
                .Enable = Enable
                .Proxy = Proxy.Copy()
                .RemoteCareProxy = RemoteCareProxy.Copy()
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
                .VerificationStrength = VerificationStrength.Copy()
                .ChunkSend = ChunkSend
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the strings ordinally and hands the nested objects to their own Equals, in
        ''' declaration order, returning False at the first difference. As in CTcpSocket, nothing
        ''' here guards against a Nothing argument or Nothing fields.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Proxy.Equals(.Proxy) Then
                    Return False
                End If

                If Not RemoteCareProxy.Equals(.RemoteCareProxy) Then
                    Return False
                End If

                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                If Not CertificationCharSet.Equals(.CertificationCharSet) Then
                    Return False
                End If

                If Not VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If

                If Not ChunkSend.Equals(.ChunkSend) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' The getter tests only for "Off", while the setter writes exactly "On" or "Off", so a
        ''' value set through this property always survives a round trip.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same On/Off mapping as IsEnable, applied to ChunkSend.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                If myChunkSend = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myChunkSend = FUNC_STATUS_ON
                Else
                    myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Windows network settings that mix both conventions: the enable flag is a "True"/"False"
    ''' string read through CBool, and direct hosting is an "On"/"Off" string.
    ''' </summary>
    <XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork
        Private myWorkGroup As String = ""
        Private myHost As String = ""
        Private myComment As String = ""

        Private myScanFunction As New Parameter.CScanFunction()
        Private myPrintFunction As New Parameter.CPrintFunction()
        Private myWins As New Parameter.CWins()
        ''' <summary>
        ''' Holds "False" by default through the Boolean-to-String conversion. It has no public
        ''' String property and IsEnable is XmlIgnore'd, so XmlSerializer writes no element for it.
        ''' Copy and Equals reach it directly, which the language allows between instances of the
        ''' same class.
        ''' </summary>
        Private myEnable As String = False
        Private mySmbServerSetting As New Parameter.CSmbServerSetting
        Private myDirectHosting As String = FUNC_STATUS_OFF
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"
        Public Property WorkGroup() As String
            Get
                Return myWorkGroup
            End Get
            Set(ByVal value As String)
                myWorkGroup = value
            End Set
        End Property
        Public Property Host() As String
            Get
                Return myHost
            End Get
            Set(ByVal value As String)
                myHost = value
            End Set
        End Property
        Public Property Comment() As String
            Get
                Return myComment
            End Get
            Set(ByVal value As String)
                myComment = value
            End Set
        End Property
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As Parameter.CScanFunction)
                myScanFunction = value
            End Set
        End Property

        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                Return myPrintFunction
            End Get
            Set(ByVal value As Parameter.CPrintFunction)
                myPrintFunction = value
            End Set
        End Property

        Public Property Wins() As Parameter.CWins
            Get
                Return myWins
            End Get
            Set(ByVal value As Parameter.CWins)
                myWins = value
            End Set
        End Property

        Public Property SmbServerSetting() As Parameter.CSmbServerSetting
            Get
                Return mySmbServerSetting
            End Get
            Set(ByVal value As Parameter.CSmbServerSetting)
                mySmbServerSetting = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Property DirectHosting() As String
            Get
                Return myDirectHosting
            End Get
            Set(ByVal value As String)
                myDirectHosting = value
            End Set
        End Property

        ''' <summary>
        ''' Nested scan, print, WINS and SMB server objects get fresh instances through their Copy
        ''' methods; the string fields are shared because strings are immutable.
        ''' </summary>
        Public Function Copy() As CWindowsNetwork
            Dim objInfo As New CWindowsNetwork()

            With objInfo
                .WorkGroup = WorkGroup
                .Host = Host
                .Comment = Comment
                .ScanFunction = ScanFunction.Copy()
                .PrintFunction = PrintFunction.Copy()
                .Wins = Wins.Copy()
                ' Copy is called here even without parentheses, so SmbServerSetting is duplicated
                ' like the other nested objects.
                .SmbServerSetting = SmbServerSetting.Copy
                .DirectHosting = DirectHosting
                ' Copied through the private field, because no public String property exposes it.
                .myEnable = myEnable
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' Strings are compared ordinally, nested objects through their own Equals, and the private
        ''' enable string last; the first difference returns False.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            With objInfo
                If Not WorkGroup.Equals(.WorkGroup) Then
                    Return False
                End If

                If Not Host.Equals(.Host) Then
                    Return False
                End If

                If Not Comment.Equals(.Comment) Then
                    Return False
                End If

                If Not ScanFunction.Equals(.ScanFunction) Then
                    Return False
                End If

                If Not PrintFunction.Equals(.PrintFunction) Then
                    Return False
                End If

                If Not Wins.Equals(.Wins) Then
                    Return False
                End If

                If Not SmbServerSetting.Equals(.SmbServerSetting) Then
                    Return False
                End If

                If Not DirectHosting.Equals(.DirectHosting) Then
                    Return False
                End If

                If Not myEnable.Equals(.myEnable) Then
                    Return False
                End If

            End With

            Return True
        End Function
        ''' <summary>
        ''' Any DirectHosting value other than exactly "Off" reads as True; the setter writes only
        ''' "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                If myDirectHosting = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' CBool parses the stored string, so "True" gives True, "0" gives False and "" throws
        ''' InvalidCastException; the setter stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Groups five nested service settings; Copy and Equals delegate entirely to the nested types,
    ''' so this class has no fields of its own to compare.
    ''' </summary>
    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting
        Private myWebService As New Parameter.CWebService

        Private myPrintService As New Parameter.CPrintService

        Private myScanService As New Parameter.CScanService

        Private myDistributedScanSetting As New Parameter.CDistributedScanSetting


        Private myDpwsExtensionSetting As New Parameter.CDpwsExtensionSetting


        Public Property WebService() As Parameter.CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal value As Parameter.CWebService)
                myWebService = value
            End Set
        End Property

        Public Property PrintService() As Parameter.CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal value As Parameter.CPrintService)
                myPrintService = value
            End Set
        End Property

        Public Property ScanService() As Parameter.CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal value As Parameter.CScanService)
                myScanService = value
            End Set
        End Property


        Public Property DistributedScanSetting() As Parameter.CDistributedScanSetting
            Get
                Return myDistributedScanSetting
            End Get
            Set(ByVal value As Parameter.CDistributedScanSetting)
                myDistributedScanSetting = value
            End Set
        End Property

        Public Property DpwsExtensionSetting() As Parameter.CDpwsExtensionSetting
            Get
                Return myDpwsExtensionSetting
            End Get
            Set(ByVal value As Parameter.CDpwsExtensionSetting)
                myDpwsExtensionSetting = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each nested object is replaced by its own Copy, so the result shares no setting objects
        ''' with this instance.
        ''' </summary>
        Public Function Copy() As CWebServiceSetting
            Dim objInfo As New CWebServiceSetting()

            With objInfo
                .WebService = WebService.Copy()
                .PrintService = PrintService.Copy()
                .ScanService = ScanService.Copy()
                .DistributedScanSetting = DistributedScanSetting.Copy()
                .DpwsExtensionSetting = DpwsExtensionSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the nested settings in declaration order and returns False at the first one whose
        ''' Equals fails.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            With objInfo
                If Not WebService.Equals(.WebService) Then
                    Return False
                End If

                If Not PrintService.Equals(.PrintService) Then
                    Return False
                End If
                If Not ScanService.Equals(.ScanService) Then
                    Return False
                End If


                If Not DistributedScanSetting.Equals(.DistributedScanSetting) Then
                    Return False
                End If


                If Not DpwsExtensionSetting.Equals(.DpwsExtensionSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function


    End Class

End Namespace
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Permission, enable flag and search attribute stored as strings. Without an XmlType
    ''' attribute, XmlSerializer uses the class name as the type name.
    ''' </summary>
    Public Class CAdminSearchAttributeAuth
        Private myPermission As String = COMMON_OFF

        Private myEnable As String = COMMON_OFF

        Private mySearchAttribute As String = ""
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Permission() As String
            Get
                Return myPermission
            End Get
            Set(ByVal Value As String)
                myPermission = Value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' All three fields are strings, so copying the references gives an independent copy.
        ''' </summary>
        Public Function Copy() As CAdminSearchAttributeAuth
            Dim objInfo As New CAdminSearchAttributeAuth()

            With objInfo
                .Permission = Permission
                .Enable = Enable
                .SearchAttribute = SearchAttribute
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the three strings; a Nothing field on this
        ''' instance throws before the comparison can return.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAdminSearchAttributeAuth) As Boolean
            With objInfo
                If Not Permission.Equals(.Permission) Then
                    Return False
                End If

                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not SearchAttribute.Equals(.SearchAttribute) Then
                    Return False
                End If

            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsPermission() As Boolean
            Get
                ' The getter has a side effect: a Nothing or empty Permission is rewritten to
                ' "Off", so after this read the Permission property returns "Off" rather than "".
                ' Only the exact text "On" reads as True, the reverse of CWebDavSetting, where
                ' only "Off" reads as False; "on" is False here but True there.
                If String.IsNullOrEmpty(myPermission) Then
                    myPermission = COMMON_OFF
                End If
                If myPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPermission = COMMON_ON
                Else
                    myPermission = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same normalisation and exact "On" test as IsPermission, applied to the enable
                ' flag.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Admission settings: a "True"/"False" enable string read through CBool and a list of
    ''' filtering address ranges.
    ''' </summary>
    <XmlType(TypeName:="Admission")> _
    Public Class CAdmission
        Private myEnable As String = "False"
        Private myAddressRangeList As New CFilteringAddressRangeList
        ''' <summary>
        ''' Published limit for the range list; nothing in this class checks it against the list's
        ''' Count.
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CFilteringAddressRangeList)
                myAddressRangeList = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The range list is duplicated through its own Copy, so edits to the copy's ranges do not
        ''' reach this instance.
        ''' </summary>
        Public Function Copy() As CAdmission
            Dim objInfo As New CAdmission

            With objInfo
                .Enable = Enable
                .AddressRangeList = AddressRangeList.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Looks up a range by the value of its Index member rather than by position. For example,
        ''' if the ranges carry Index values "3" and "1" in that order, GetItemByIndex("1") returns
        ''' the second element. The result is Nothing when no range matches.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            For iLoop As Integer = 0 To myAddressRangeList.Count - 1
                If myAddressRangeList(iLoop).Index = _Index Then
                    Return myAddressRangeList(iLoop)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The range lists are compared through CFilteringAddressRangeList.Equals, so how ordering
        ''' and length count is decided by that type.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CAdmission) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not AddressRangeList.Equals(.AddressRangeList) Then
                    Return False
                End If
            End With

            Return True
        End Function
        ''' <summary>
        ''' CBool parses the stored string, so only values such as "True", "False" or numbers are
        ''' valid; the setter always stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

    End Class
End Namespace
