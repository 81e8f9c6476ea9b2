' Holds a device's network administration settings as plain objects that XmlSerializer can read
' and write, one class per setting group. Most values, flags included, are kept as text, so the
' XML carries strings such as "True" or "60", while XmlIgnore'd Boolean accessors convert them for
' code. Each class follows the same pattern: nested objects are created when the object is built,
' Copy makes a deep copy by calling Copy on each nested object, and an Equals overload compares
' every serialized property in turn and stops at the first difference. A caller can therefore copy
' a setting, edit the copy, and use Equals against the original to detect changes.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    '--------------------------------------------------
    ' CRawPort
    '  Public Const PortSettingList_MAX As Integer
    '  <XmlElement(ElementName:="PortInfoList")> Public Property PortSettingList As CPortSettingList
    '  Public Function Copy() As CRawPort
    '  Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
    '--------------------------------------------------
    <XmlType(TypeName:="RawPort")> _
    Public Class CRawPort
        ''' <summary>
        ''' Created when the object is built, so PortSettingList is not Nothing on a fresh instance
        ''' and Copy, Equals and GetItemByIndex can dereference it; the property setter still
        ''' accepts Nothing, after which those methods would throw NullReferenceException.
        ''' </summary>
        Private myPortSettingList As New CPortSettingList
        ''' <summary>
        ''' Upper bound of six port entries, exposed to callers; nothing in this class checks the
        ''' list's length against it.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

        ''' <summary>
        ''' The XML element is named PortInfoList, not after the property, so renaming the property
        ''' leaves the XML unchanged, but changing ElementName stops existing XML from loading into
        ''' this property.
        ''' </summary>
        <XmlElement(ElementName:="PortInfoList")> _
        Public Property PortSettingList() As CPortSettingList
            Get
                Return (myPortSettingList)
            End Get
            Set(ByVal Value As CPortSettingList)
                myPortSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy: the list is duplicated through its own Copy, so adding, removing or editing
        ''' entries on the copy does not reach this object's list.
        ''' </summary>
        Public Function Copy() As CRawPort
            Dim _CopyInfo As New CRawPort
            With _CopyInfo
                .PortSettingList = PortSettingList.Copy
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' Overloads rather than Overrides, so only calls typed as CRawPort reach it; code that
        ''' compares through Object.Equals, including most collections, uses reference equality
        ''' instead. The result depends only on the port list's own Equals, and objInfo must not be
        ''' Nothing or the property access throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            Dim _EqualsInfo As CRawPort = objInfo
            If (PortSettingList.Equals(_EqualsInfo.PortSettingList) = False) Then
                Return (False)
            End If

            ' Only clears the local variable; the caller's object is untouched and the method's
            ' result is unaffected.
            _EqualsInfo = Nothing
            Return (True)
        End Function

        ''' <summary>
        ''' Linear scan in list order that returns the first entry whose Index equals _Index. With
        ''' duplicates the earliest wins, e.g. indices "1","2","1" searched for "1" return the entry
        ''' at position 0. An empty list or no match returns Nothing, so callers must test the
        ''' result before using it.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
            ' Reads the backing field directly; it is the same object the PortSettingList property
            ' returns, so replacing the list through the setter is reflected here.
            For _PortItem As Integer = 0 To myPortSettingList.Count - 1
                If (myPortSettingList.Item(_PortItem).Index = _Index) Then
                    Return (myPortSettingList.Item(_PortItem))
                End If
            Next
            Return (Nothing)
        End Function
    End Class

    '--------------------------------------------------
    ' CNetWare
    '  Public Const PServerList_MAX As Integer
    '  Public Const NPrinterList_MAX As Integer
    '  Public Const FrameType_Auto As String
    '  Public Const FrameType_Ethernet802_3 As String
    '  Public Const FrameType_EthernetII As String
    '  Public Const FrameType_Ethernet802_2 As String
    '  Public Const FrameType_EthernetSnap As String
    '  Public Const PrintMode_PServer As String
    '  Public Const PrintMode_NPrinter As String
    '  Public Property PrintMode As String
    '  Public Property Enable As String
    '  Public Property EnableAuthenticationSystem As String
    '  Public Property EnableIpx As String
    '  Public Property PServerList As CPServerList
    '  Public Property NPrinterList As CNPrinterList
    '  Public Function Copy() As CNetWare
    '  Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
    '--------------------------------------------------
    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare
        ''' <summary>
        ''' Kept as text so XmlSerializer writes "True"/"False"; IsEnable converts to and from
        ''' Boolean. A new object starts disabled.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Defaults to automatic frame selection; the setter accepts any string, and the FrameType_
        ''' constants list the values the rest of the class names.
        ''' </summary>
        Private myFrameType As String = FrameType_Auto
        Private myPrintMode As String = PrintMode_PServer
        ''' <summary>
        ''' CStr(True) yields "True", the same text IsEnableAuthenticationSystem writes, so the
        ''' default and later Boolean writes serialize identically. Authentication starts on and IPX
        ''' starts off.
        ''' </summary>
        Private myEnableAuthenticationSystem As String = CStr(True)
        Private myEnableIpx As String = CStr(False)
        ''' <summary>
        ''' Both lists are created up front so Copy and Equals can call into them on a new object
        ''' without a null check.
        ''' </summary>
        Private myPServerList As New CPServerList
        Private myNPrinterList As New CNPrinterList

        ''' <summary>
        ''' Each list is capped at one entry; like the raw-port cap, it is not checked here.
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1

        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>
        ''' The two accepted print modes; a new object starts in PServer mode.
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"

        ''' <summary>
        ''' Raw text of the enable flag as stored in XML. Whatever is set here is later parsed by
        ''' IsEnable with CBool, so it must be Boolean or numeric text for that accessor to work.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Text-only setting with no Boolean counterpart; it is copied and compared as a plain
        ''' string.
        ''' </summary>
        Public Property FrameType() As String
            Get
                Return (myFrameType)
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property

        Public Property PrintMode() As String
            Get
                Return (myPrintMode)
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property

        Public Property EnableAuthenticationSystem() As String
            Get
                Return (myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        Public Property EnableIpx() As String
            Get
                Return (myEnableIpx)
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the whole list object; assigning Nothing makes Copy and Equals throw
        ''' when they call into it.
        ''' </summary>
        Public Property PServerList() As CPServerList
            Get
                Return (myPServerList)
            End Get
            Set(ByVal Value As CPServerList)
                myPServerList = Value
            End Set
        End Property

        Public Property NPrinterList() As CNPrinterList
            Get
                Return (myNPrinterList)
            End Get
            Set(ByVal Value As CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property

        ''' <summary>
        ''' String properties are assigned directly, which is enough because .NET strings are
        ''' immutable; the two server lists are duplicated through their own Copy so the copy owns
        ''' separate list objects.
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim _CopyInfo As New CNetWare
            With _CopyInfo
                .Enable = Enable
                .FrameType = FrameType
                .PrintMode = PrintMode
                .EnableAuthenticationSystem = EnableAuthenticationSystem
                .EnableIpx = EnableIpx
                .PServerList = PServerList.Copy
                .NPrinterList = NPrinterList.Copy
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' String comparison is ordinal and case-sensitive, so Enable "true" and "True" count as
        ''' different even though IsEnable reads both as True. objInfo must not be Nothing, and
        ''' neither side may hold Nothing in a compared property.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            Dim _EqualsInfo As CNetWare = objInfo
            If (Enable.Equals(_EqualsInfo.Enable) = False) Then
                Return (False)
            End If
            If (FrameType.Equals(_EqualsInfo.FrameType) = False) Then
                Return (False)
            End If
            If (PrintMode.Equals(_EqualsInfo.PrintMode) = False) Then
                Return (False)
            End If
            If (EnableAuthenticationSystem.Equals(_EqualsInfo.EnableAuthenticationSystem) = False) Then
                Return (False)
            End If
            If (EnableIpx.Equals(_EqualsInfo.EnableIpx) = False) Then
                Return (False)
            End If
            If (PServerList.Equals(_EqualsInfo.PServerList) = False) Then
                Return (False)
            End If
            If (NPrinterList.Equals(_EqualsInfo.NPrinterList) = False) Then
                Return (False)
            End If

            _EqualsInfo = Nothing
            Return (True)
        End Function


        ''' <summary>
        ''' XmlIgnore keeps this out of the XML, so the flag is serialized once as the Enable text.
        ''' CBool accepts "True"/"False" in any case and numeric text such as "0"; other text,
        ''' including "", raises InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return (CBool(myEnable))
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same text-to-Boolean bridge for the IPX flag; writing through it always stores "True" or
        ''' "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return (CBool(myEnableIpx))
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same bridge for the authentication flag; the default "True" reads back as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return (CBool(myEnableAuthenticationSystem))
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property
    End Class

    '--------------------------------------------------
    ' CMailSend
    '  Public Const ENCRYPTIONTYPE_USERSSLTSL As String
    '  Public Const ENCRYPTIONTYPE_STARTTLS As String
    '  Public Const ENCRYPTIONTYPE_OFF As String
    '  Public Const SendMode_30sec As String
    '  Public Const SendMode_60sec As String
    '  Public Const SendMode_90sec As String
    '  Public Const SendMode_120sec As String
    '  Public Const SendMode_150sec As String
    '  Public Const SendMode_180sec As String
    '  Public Const SendMode_210sec As String
    '  Public Const SendMode_240sec As String
    '  Public Const SendMode_270sec As String
    '  Public Const SendMode_300sec As String
    '  Public Property IsEnable As Boolean
    '  Public Property IsScanSending As Boolean
    '  Public Property ServerAddress As String
    '  Public Property PortNo As String
    '  Public Property From As String
    '  Public Property ReplyTo As String
    '  Public Property EncryptionSetting As String
    '  Public Property EnableEncryption As Boolean
    '  Public Property SslTslPortNo As String
    '  Public Property IsStatusNotify As Boolean
    '  Public Property IsTotalCounterNotify As Boolean
    '  Public Property Mdn As CMdn
    '  Public Property Authentication As CMailSendAuthentication
    '  Public Property TimeOut As String
    '  Public Function Copy() As CMailSend
    '  Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
    '--------------------------------------------------
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
        ''' <summary>
        ''' Flags in this class are stored as text for XML and exposed as Boolean through the Is*
        ''' accessors further down; the class starts with sending disabled and all addresses and
        ''' ports empty.
        ''' </summary>
        Private myEnable As String = "False"
        Private myScanSending As String = CStr(False)
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myFrom As String = ""
        Private myReplyTo As String = ""
        ''' <summary>
        ''' Starts as Off, so EnableEncryption reads False on a new object.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        Private mySslTslPortNo As String = ""
        Private myStatusNotify As String = CStr(False)
        Private myTotalCounterNotify As String = CStr(False)
        Private myMdn As New CMdn
        Private myAuthentication As New CMailSendAuthentication
        ''' <summary>
        ''' Default timeout text is "60", one of the SendMode_ values.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        ''' <summary>
        ''' Created up front like the other nested objects; both are included in Copy and Equals, so
        ''' they take part in change detection.
        ''' </summary>
        Private myServerLimit As New CServerLimit
        Private myBinaryDivision As New CBinaryDivision

        ''' <summary>
        ''' Encryption modes; EnableEncryption only distinguishes Off from everything else.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Timeout choices as text, in seconds from 30 to 300 in steps of 30.
        ''' </summary>
        Public Const SendMode_30sec As String = "30"
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ScanSending() As String
            Get
                Return (myScanSending)
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return (myServerAddress)
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property From() As String
            Get
                Return (myFrom)
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property

        Public Property ReplyTo() As String
            Get
                Return (myReplyTo)
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property

        Public Property EncryptionSetting() As String
            Get
                Return (myEncryptionSetting)
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property


        Public Property SslTslPortNo() As String
            Get
                Return (mySslTslPortNo)
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property


        Public Property StatusNotify() As String
            Get
                Return (myStatusNotify)
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property

        Public Property TotalCounterNotify() As String
            Get
                Return (myTotalCounterNotify)
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter replaces the nested object wholesale; Copy and Equals call into it, so it
        ''' should not be set to Nothing.
        ''' </summary>
        Public Property Mdn() As CMdn
            Get
                Return (myMdn)
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property

        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return (myAuthentication)
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property

        ''' <summary>
        ''' Any string is accepted; nothing here checks it against the SendMode_ constants.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property ServerLimit() As CServerLimit
            Get
                Return (myServerLimit)
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return (myBinaryDivision)
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

        ''' <summary>
        ''' Ten text properties are assigned directly and the four nested objects (Mdn,
        ''' Authentication, ServerLimit, BinaryDivision) are duplicated through their own Copy, so
        ''' the result shares no mutable parts with this object. EnableEncryption is not copied on
        ''' its own because it is derived from EncryptionSetting.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim _CopyInfo As New CMailSend
            With _CopyInfo
                .Enable = Enable
                .ScanSending = ScanSending
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .From = From
                .ReplyTo = ReplyTo
                .EncryptionSetting = EncryptionSetting
                .SslTslPortNo = SslTslPortNo
                .StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify
                .Mdn = Mdn.Copy
                .Authentication = Authentication.Copy
                .TimeOut = TimeOut
                .ServerLimit = ServerLimit.Copy
                .BinaryDivision = BinaryDivision.Copy
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' Compares fifteen properties in a fixed order and returns False at the first difference;
        ''' EnableEncryption is skipped since EncryptionSetting already determines it. Text
        ''' comparison is case-sensitive, and objInfo and every compared property must be
        ''' non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            Dim _EqualsInfo As CMailSend = objInfo
            If (Enable.Equals(_EqualsInfo.Enable) = False) Then
                Return (False)
            End If
            If (ScanSending.Equals(_EqualsInfo.ScanSending) = False) Then
                Return (False)
            End If
            If (ServerAddress.Equals(_EqualsInfo.ServerAddress) = False) Then
                Return (False)
            End If
            If (PortNo.Equals(_EqualsInfo.PortNo) = False) Then
                Return (False)
            End If
            If (From.Equals(_EqualsInfo.From) = False) Then
                Return (False)
            End If
            If (ReplyTo.Equals(_EqualsInfo.ReplyTo) = False) Then
                Return (False)
            End If
            If (EncryptionSetting.Equals(_EqualsInfo.EncryptionSetting) = False) Then
                Return (False)
            End If
            If (SslTslPortNo.Equals(_EqualsInfo.SslTslPortNo) = False) Then
                Return (False)
            End If
            If (StatusNotify.Equals(_EqualsInfo.StatusNotify) = False) Then
                Return (False)
            End If
            If (TotalCounterNotify.Equals(_EqualsInfo.TotalCounterNotify) = False) Then
                Return (False)
            End If
            If (Mdn.Equals(_EqualsInfo.Mdn) = False) Then
                Return (False)
            End If
            If (Authentication.Equals(_EqualsInfo.Authentication) = False) Then
                Return (False)
            End If
            If (TimeOut.Equals(_EqualsInfo.TimeOut) = False) Then
                Return (False)
            End If
            If (ServerLimit.Equals(_EqualsInfo.ServerLimit) = False) Then
                Return (False)
            End If
            If (BinaryDivision.Equals(_EqualsInfo.BinaryDivision) = False) Then
                Return (False)
            End If

            _EqualsInfo = Nothing
            Return (True)
        End Function


        ''' <summary>
        ''' XmlIgnore'd Boolean view of Enable; setting it writes "True" or "False", and reading
        ''' text CBool cannot parse throws InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return (CBool(myEnable))
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion for ScanSending.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return (CBool(myScanSending))
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion for StatusNotify.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return (CBool(myStatusNotify))
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion for TotalCounterNotify.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return (CBool(myTotalCounterNotify))
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Derived from EncryptionSetting and, lacking XmlIgnore, also written to and read from XML
        ''' as its own element. When XML is loaded, a False value here resets EncryptionSetting to
        ''' Off.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                ' Anything other than exactly "Off" counts as enabled: "StartTls" or "UserSslTsl"
                ' give True, and so does "" or "off" in lower case.
                If (myEncryptionSetting = ENCRYPTIONTYPE_OFF) Then
                    Return (False)
                Else
                    Return (True)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only False has an effect, forcing the mode to Off. True leaves EncryptionSetting
                ' as it is, so a specific encryption type must be chosen through
                ' EncryptionSetting; e.g. after setting False, setting True still reads False.
                If (value = False) Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
    End Class

    '--------------------------------------------------
    ' COpenAPISetting
    '  Public Property OpenApiEnable As String
    '  Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
    '  Public Function Copy() As COpenAPISetting
    '--------------------------------------------------
    <XmlType(TypeName:="OpenApi")> _
    Public Class COpenAPISetting
        ''' <summary>
        ''' All six settings are text, with the enable flag defaulting to "False" and the rest to
        ''' ""; unlike the neighbouring classes there is no Boolean accessor, so callers read and
        ''' write the flag as text.
        ''' </summary>
        Private myOpenApiEnable As String = "False"
        Private myPortNo As String = ""
        Private myUserName As String = ""
        Private myPassword As String = ""
        Private mySsl As String = ""
        Private mySslPortNo As String = ""

        Public Property OpenApiEnable() As String
            Get
                Return (myOpenApiEnable)
            End Get
            Set(ByVal Value As String)
                myOpenApiEnable = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return (myUserName)
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return (myPassword)
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property Ssl() As String
            Get
                Return (mySsl)
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return (mySslPortNo)
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Every property is a string, so assigning each one gives an independent copy.
        ''' </summary>
        Public Function Copy() As COpenAPISetting
            Dim _CopyInfo As New COpenAPISetting
            With _CopyInfo
                .OpenApiEnable = OpenApiEnable
                .PortNo = PortNo
                .UserName = UserName
                .Password = Password
                .Ssl = Ssl
                .SslPortNo = SslPortNo
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' Compares all six settings, the password included, as case-sensitive text and stops at
        ''' the first mismatch; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
            Dim _EqualsInfo As COpenAPISetting = objInfo
            If (OpenApiEnable.Equals(_EqualsInfo.OpenApiEnable) = False) Then
                Return (False)
            End If
            If (PortNo.Equals(_EqualsInfo.PortNo) = False) Then
                Return (False)
            End If
            If (UserName.Equals(_EqualsInfo.UserName) = False) Then
                Return (False)
            End If
            If (Password.Equals(_EqualsInfo.Password) = False) Then
                Return (False)
            End If
            If (Ssl.Equals(_EqualsInfo.Ssl) = False) Then
                Return (False)
            End If
            If (SslPortNo.Equals(_EqualsInfo.SslPortNo) = False) Then
                Return (False)
            End If

            _EqualsInfo = Nothing
            Return (True)
        End Function
    End Class

    '--------------------------------------------------
    '  CNtp
    '  Enable
    '  ServerAddress
    '  PortNo
    '--------------------------------------------------
    <XmlType(TypeName:="Ntp")> _
    Public Class CNtp
        ''' <summary>
        ''' Time-server settings as text; a new object is disabled with empty address and port.
        ''' </summary>
        Private myEnable As String = "False"
        Private myServerAddress As String = ""
        Private myPortNo As String = ""

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return (myServerAddress)
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Three string assignments are a complete copy since the class holds no nested objects.
        ''' </summary>
        Public Function Copy() As CNtp
            Dim _CopyInfo As New CNtp
            With _CopyInfo
                .Enable = Enable
                .ServerAddress = ServerAddress
                .PortNo = PortNo
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' Case-sensitive text comparison of the three settings; "False" and "false" differ here
        ''' although IsEnable treats them alike.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            Dim _EqualsInfo As CNtp = objInfo
            If (Enable.Equals(_EqualsInfo.Enable) = False) Then
                Return (False)
            End If
            If (ServerAddress.Equals(_EqualsInfo.ServerAddress) = False) Then
                Return (False)
            End If
            If (PortNo.Equals(_EqualsInfo.PortNo) = False) Then
                Return (False)
            End If

            _EqualsInfo = Nothing
            Return (True)
        End Function

        ''' <summary>
        ''' XmlIgnore'd Boolean view of Enable; CBool throws InvalidCastException if Enable holds
        ''' text it cannot parse, such as "".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return (CBool(myEnable))
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class

    '--------------------------------------------------
    '  CSMime
    '--------------------------------------------------
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV40.Device.AdminSetting.Network")> _
    Public Class CSMime
        ''' <summary>
        ''' The XmlType attribute on this class sets only an XML namespace, so its XML type name
        ''' stays the class name, unlike the explicit TypeName on the other classes. The
        ''' empty-string defaults let Equals call .Equals on a fresh object without hitting Nothing.
        ''' </summary>
        Private myAddressType As String = ""
        Private myAddressNo As String = ""
        Private myCertSize As String = ""
        Private myCertData As String = ""

        Public Property AddressType() As String
            Get
                Return (myAddressType)
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property
        Public Property AddressNo() As String
            Get
                Return (myAddressNo)
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property

        ''' <summary>
        ''' The size is kept as text and is not checked against the length of CertData.
        ''' </summary>
        Public Property CertSize() As String
            Get
                Return (myCertSize)
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property

        Public Property CertData() As String
            Get
                Return (myCertData)
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object during
        ''' deserialization.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' All four properties are strings, including the certificate data, so direct assignment
        ''' yields an independent copy.
        ''' </summary>
        Public Function Copy() As CSMime
            Dim _CopyInfo As New CSMime
            With _CopyInfo
                .AddressType = AddressType
                .AddressNo = AddressNo
                .CertSize = CertSize
                .CertData = CertData
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' Equal only when address type, address number, size and certificate text all match
        ''' exactly, case included; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean
            Dim _EqualsInfo As CSMime = objInfo
            If (AddressType.Equals(_EqualsInfo.AddressType) = False) Then
                Return (False)
            End If
            If (AddressNo.Equals(_EqualsInfo.AddressNo) = False) Then
                Return (False)
            End If
            If (CertSize.Equals(_EqualsInfo.CertSize) = False) Then
                Return (False)
            End If
            If (CertData.Equals(_EqualsInfo.CertData) = False) Then
                Return (False)
            End If

            _EqualsInfo = Nothing
            Return (True)
        End Function
    End Class

    '--------------------------------------------------
    ' CNetworkFax
    '  Public Property SmtpSend As CSmtpSend
    '  Public Property SmtpReceive As CSmtpReceive
    '  Public Function Copy() As CNetworkFax
    '  Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
    '--------------------------------------------------
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax
        ''' <summary>
        ''' Send and receive settings are created when the object is built, so both properties are
        ''' usable immediately.
        ''' </summary>
        Private mySmtpSend As New CSmtpSend
        Private mySmtpReceive As New CSmtpReceive

        Public Property SmtpSend() As CSmtpSend
            Get
                Return (mySmtpSend)
            End Get
            Set(ByVal Value As CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        Public Property SmtpReceive() As CSmtpReceive
            Get
                Return (mySmtpReceive)
            End Get
            Set(ByVal Value As CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless constructor for XmlSerializer; fields are already set up by their
        ''' initializers.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Deep copy: each side is duplicated through its own Copy, so editing the copy's send or
        ''' receive settings leaves this object unchanged.
        ''' </summary>
        Public Function Copy() As CNetworkFax
            Dim _CopyInfo As New CNetworkFax
            With _CopyInfo
                .SmtpSend = SmtpSend.Copy
                .SmtpReceive = SmtpReceive.Copy
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' Equality is delegated to the send and receive objects' own Equals, send first; objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            Dim _EqualsInfo As CNetworkFax = objInfo
            If (SmtpSend.Equals(_EqualsInfo.SmtpSend) = False) Then
                Return (False)
            End If
            If (SmtpReceive.Equals(_EqualsInfo.SmtpReceive) = False) Then
                Return (False)
            End If

            _EqualsInfo = Nothing
            Return (True)
        End Function
    End Class

    '--------------------------------------------------
    ' CSlp
    '  Public Property Enable As String
    '  Public Property PortNo As String
    '  Public Property Mtu As String
    '  Public Property Ttl As String
    '  Public Property Broadcast As String
    '  Public Property Multicast As String
    '  Public Function Copy() As CSlp
    '  Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
    '--------------------------------------------------
    <XmlType(TypeName:="Slp")> _
    Public Class CSlp
        ''' <summary>
        ''' Every setting is text with no Boolean accessor; a new object has the flag "False" and
        ''' all numeric values empty, and nothing here parses or range-checks them.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPortNo As String = ""
        Private myMtu As String = ""
        Private myTtl As String = ""
        Private myBroadcast As String = ""
        Private myMulticast As String = ""

        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property Mtu() As String
            Get
                Return (myMtu)
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property

        Public Property Ttl() As String
            Get
                Return (myTtl)
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property

        Public Property Broadcast() As String
            Get
                Return (myBroadcast)
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property

        Public Property Multicast() As String
            Get
                Return (myMulticast)
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property

        ''' <summary>
        ''' Six string assignments; no nested objects, so this is a full copy.
        ''' </summary>
        Public Function Copy() As CSlp
            Dim _CopyInfo As New CSlp
            With _CopyInfo
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With
            Return (_CopyInfo)
        End Function

        ''' <summary>
        ''' Compares the six settings as case-sensitive text in declaration order and returns False
        ''' at the first difference; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSlp) As Boolean
            Dim _EqualsInfo As CSlp = objInfo
            If (Enable.Equals(_EqualsInfo.Enable) = False) Then
                Return (False)
            End If
            If (PortNo.Equals(_EqualsInfo.PortNo) = False) Then
                Return (False)
            End If
            If (Mtu.Equals(_EqualsInfo.Mtu) = False) Then
                Return (False)
            End If
            If (Ttl.Equals(_EqualsInfo.Ttl) = False) Then
                Return (False)
            End If
            If (Broadcast.Equals(_EqualsInfo.Broadcast) = False) Then
                Return (False)
            End If
            If (Multicast.Equals(_EqualsInfo.Multicast) = False) Then
                Return (False)
            End If

            _EqualsInfo = Nothing
            Return (True)
        End Function
    End Class

End Namespace
