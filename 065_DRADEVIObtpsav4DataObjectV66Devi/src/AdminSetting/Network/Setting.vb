' Describes network settings as objects that XmlSerializer maps to XML elements named by each
' XmlType. The settings cover IP filtering, Bonjour, the FTP client and server, HTTP, IEEE 802.1x,
' certificate verification, an Android panel and BMLinks. Each class pairs a parameterless
' constructor that sets defaults with a Copy that builds a fresh object and assigns every member.
' Each also has a typed Equals that compares member by member and stops at the first difference.
' Every nested Parameter part is duplicated through its own Copy and compared through its own
' Equals. Some classes add an XmlIgnore Boolean view over a string flag, and two of these views
' rewrite an empty flag to "Off" when read, which later changes what Equals and serialization see.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    '''     <Network>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering
        ''' <summary>Admission (入力)</summary>
        Private myAdmission As Parameter.CAdmission
        ''' <summary>Rejection (入力)</summary>
        Private myRejection As Parameter.CRejection

        ''' <summary>
        ''' The IPv6 admission and rejection parts sit beside the IPv4 pair. All four are created in
        ''' the constructor, and Copy and Equals call into each of them without a Nothing check, so
        ''' a Nothing stored in any of them makes both throw.
        ''' </summary>
        Private myIPv6Admission As Parameter.CIPv6Admission
        Private myIPv6Rejection As Parameter.CIPv6Rejection

        ''' <summary>
        ''' Admission/許可情報
        ''' </summary>
        Public Property Admission() As Parameter.CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal Value As Parameter.CAdmission)
                ' The setter stores the object it receives rather than a copy; separate parts come
                ' only from the enclosing object's Copy.
                myAdmission = Value
            End Set
        End Property

        ''' <summary>
        ''' Rejection/拒否情報
        ''' </summary>
        Public Property Rejection() As Parameter.CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal Value As Parameter.CRejection)
                myRejection = Value
            End Set
        End Property

        ''' <summary>
        ''' IPv6Admission/許可情報
        ''' </summary>
        Public Property IPv6Admission() As Parameter.CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal Value As Parameter.CIPv6Admission)
                myIPv6Admission = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer constructs instances through this parameterless constructor, so any part
        ''' missing from the XML keeps the new object made here instead of Nothing.
        ''' </summary>
        Public Sub New()
            myAdmission = New Parameter.CAdmission
            myRejection = New Parameter.CRejection
            myIPv6Admission = New Parameter.CIPv6Admission
            myIPv6Rejection = New Parameter.CIPv6Rejection
        End Sub

        ''' <summary>
        ''' IPv6Rejection/拒否情報
        ''' </summary>
        Public Property IPv6Rejection() As Parameter.CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal Value As Parameter.CIPv6Rejection)
                myIPv6Rejection = Value
            End Set
        End Property

        ''' <summary>
        ''' The new object first gets four default parts from its constructor, and each is then
        ''' replaced by the matching part's own Copy. A part that is Nothing here makes this throw
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CIPFiltering
            Dim newObj As New CIPFiltering
            With newObj
                .Admission = Admission.Copy
                .Rejection = Rejection.Copy
                .IPv6Admission = IPv6Admission.Copy
                .IPv6Rejection = IPv6Rejection.Copy
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Returns True only when all four parts match through their own Equals; a Nothing objInfo
        ''' throws inside the With block. A call through a variable typed as Object uses the
        ''' inherited Object.Equals, not this method.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            With objInfo
                ' The checks run IPv4 admission, IPv4 rejection, IPv6 admission, IPv6 rejection,
                ' and return False at the first part that differs without examining the rest.
                If Not Admission.Equals(.Admission) Then
                    Return False
                End If
                If Not Rejection.Equals(.Rejection) Then
                    Return False
                End If
                If Not IPv6Admission.Equals(.IPv6Admission) Then
                    Return False
                End If
                If Not IPv6Rejection.Equals(.IPv6Rejection) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''     <Network>
    '''         <Protocol>
    '''             <Bonjour>
    '''             </Bonjour>
    '''         </Protocol>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour
        ''' <summary>
        ''' Bonjour/Enable (入力)Trueの場合はIsEnableもTrue
        ''' </summary>
        Private myEnable As [String]
        ''' <summary>
        ''' Bonjour/BonjourName (入力)
        ''' </summary>
        Private myBonjourName As [String]

        ''' <summary>
        ''' 本機能を有効にするかどうかを示す Boolean値 を取得または設定します。
        ''' </summary>
        ''' <returns> 本機能が有効の場合は True、無効の場合は False となります。  </returns>
        ''' <remarks>  </remarks>
        Public Property Enable() As [String]
            Get
                Return myEnable
            End Get
            Set(ByVal Value As [String])
                ' Any text is stored. IsEnable can read back only what the Visual Basic Boolean
                ' conversion accepts, so a value like "On" stored here makes the next IsEnable
                ' read throw.
                myEnable = Value
            End Set
        End Property

        ''' <summary>Bonjourの名前</summary>
        Public Property BonjourName() As [String]
            Get
                Return myBonjourName
            End Get
            Set(ByVal Value As [String])
                ' The name is stored as given; Equals compares it case-sensitively, so "Printer"
                ' and "printer" differ.
                myBonjourName = Value
            End Set
        End Property

        ' 本機能を有効/無効にする
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The Visual Basic String-to-Boolean conversion accepts "True" or "False" in any
                ' case, or a numeric string (zero is False, other numbers True). An empty string
                ' or other text such as "On" throws InvalidCastException. Example: "TRUE" gives
                ' True and "0" gives False.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same spelling as the constructor
                ' default, so IsEnable = False on a new object keeps it equal to a fresh instance.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer leaves these values in place for elements missing from the XML. "False" is
        ''' a value IsEnable can convert, while "" would make it throw.
        ''' </summary>
        Public Sub New()
            'POD NVの初期値と合わせる
            myEnable = "False"
            ' An empty name rather than Nothing lets Equals call BonjourName.Equals on a newly
            ' built object.
            myBonjourName = ""
        End Sub

        ''' <summary>
        ''' Both members are immutable strings, so assigning them is enough: later property changes
        ''' on this object do not alter the copy.
        ''' </summary>
        Public Function Copy() As CBonjour
            Dim newObj As New CBonjour
            With newObj
                .Enable = Enable
                .BonjourName = BonjourName
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive. Nothing in this object's Enable or
        ''' BonjourName throws NullReferenceException, Nothing only on objInfo's side gives False,
        ''' and a Nothing objInfo throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBonjour) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not BonjourName.Equals(.BonjourName) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''     <Network>
    '''         <Protocol>
    '''             <FtpClient>
    '''             </FtpClient>
    '''         </Protocol>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="FtpClient")> _
    Public Class CFtpClient
        ''' <summary>
        ''' FtpClient/Enable (入力)Trueの場合はIsEnableもTrue
        ''' </summary>
        Private myEnable As [String]
        '''<summary>
        ''' FtpClient/Proxy (入力)
        ''' </summary>

        Private myProxy As Parameter.CFtpClientProxy

        ''' <summary>
        ''' 本機能を有効にするかどうかを示す Boolean値 を取得または設定します。
        ''' </summary>
        ''' <returns> 本機能が有効の場合は True、無効の場合は False となります。  </returns>
        ''' <remarks>  </remarks>
        Public Property Enable() As [String]
            Get
                Return myEnable
            End Get
            Set(ByVal Value As [String])
                ' As with the Bonjour flag, any text is kept, but IsEnable can later read only
                ' "True" or "False" in any case, or a number, without throwing.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' FtpClient/Proxy (入力)
        ''' </summary>
        Public Property Proxy() As Parameter.CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CFtpClientProxy)
                ' The proxy is kept as passed, not copied; storing Nothing makes Copy and Equals
                ' throw, because both call methods on it.
                myProxy = Value
            End Set
        End Property

        ''' <summary>
        ''' TimeOut, PassiveMode and PortNo are text settings that this class never parses or
        ''' range-checks. They start as "" so Equals can compare them on a new object.
        ''' </summary>
        Private myTimeOut As String

        ''' <summary>
        ''' Ftpサーバからの応答を待つ時間（秒）を返します。
        ''' </summary>        
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' No constants or checks limit this value; Equals compares it exactly as stored, so
        ''' differing letter case counts as a different setting.
        ''' </summary>
        Private myPassiveMode As String

        ''' <summary>
        ''' パッシブモードでＦＴＰを取得する場合、Enableになります。
        ''' </summary>        
        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(value As String)
                myPassiveMode = value
            End Set
        End Property

        ''' <summary>
        ''' The port is text, so "21" and "021" are different values to Equals even though they name
        ''' the same number.
        ''' </summary>
        Private myPortNo As String

        ''' <summary>
        ''' ファイルの送信時に接続するポート番号を設定します。
        ''' </summary>        
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(value As String)
                myPortNo = value
            End Set
        End Property

        ' 本機能を有効/無効にする
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Uses the Bonjour flag's conversion: "True" or "False" in any case, or a number
                ' with zero as False, converts, and any other text, including "", throws
                ' InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which the getter can convert back, so values set
                ' through this property round-trip unchanged.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' These defaults are what XmlSerializer leaves for absent elements, and the starting state
        ''' that Copy then overwrites member by member.
        ''' </summary>
        Public Sub New()
            'POD NVの初期値と合わせる
            myEnable = "False"
            ' Creating the proxy here keeps a new object from holding Nothing in the member whose
            ' own Copy and Equals are called.
            myProxy = New Parameter.CFtpClientProxy
            myTimeOut = ""
            myPassiveMode = ""
            myPortNo = ""
        End Sub

        ''' <summary>
        ''' The four strings are assigned directly, and Proxy goes through its own Copy, so the
        ''' result holds whatever object that Copy returns rather than this object's proxy.
        ''' </summary>
        Public Function Copy() As CFtpClient
            Dim newObj As New CFtpClient
            With newObj
                .Enable = Enable
                .Proxy = Proxy.Copy
                .TimeOut = TimeOut
                .PassiveMode = PassiveMode
                .PortNo = PortNo
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Compares Enable, Proxy, TimeOut, PassiveMode and PortNo in that order and returns False
        ''' at the first difference. The proxy's own Equals decides that step, and a Nothing string
        ''' on this side throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Proxy.Equals(.Proxy) Then
                    Return False
                End If
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not PassiveMode.Equals(.PassiveMode) Then
                    Return False
                End If
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''     <Network>
    '''         <Protocol>
    '''             <Ftpd>
    '''             </Ftpd>
    '''         </Protocol>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd
        ''' <summary>
        ''' Ftpd/Enable (入力)Trueの場合はIsEnableもTrue
        ''' </summary>
        Private myEnable As [String]
        '''<summary>
        ''' プリント時、ファイル更新時にパスワードの入力を求める設定
        ''' </summary>

        Private myFtpPrintPasswordChange As Parameter.CFtpPrintPasswordChange

        ''' <summary>
        ''' 本機能を有効にするかどうかを示す Boolean値 を取得または設定します。
        ''' </summary>
        ''' <returns> 本機能が有効の場合は True、無効の場合は False となります。  </returns>
        ''' <remarks>  </remarks>
        Public Property Enable() As [String]
            Get
                Return myEnable
            End Get
            Set(ByVal Value As [String])
                ' Any text is kept. IsEnable converts it with the Visual Basic Boolean rules,
                ' whereas the port-command flag below uses "On" and "Off" instead.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Common_On and Common_Off are the only values IsPortCommandSecurity writes; the
        ''' constructor also starts CommandProhibition at Common_Off.
        ''' </summary>
        Public Const Common_Off As [String] = "Off"
        Public Const Common_On As [String] = "On"
        ''' <summary>
        ''' ユーザ識別フラグ:プリント時、ファイル更新時にパスワードの入力を求める設定を取得または設定します。
        ''' </summary>
        ''' <value>True、False </value>
        ''' <returns>プリント時、ファイル更新時にパスワードの入力を求める場合:True, 求めない場合False </returns>
        ''' <remarks></remarks>
        Public Property FtpPrintPasswordChange() As Parameter.CFtpPrintPasswordChange
            Get
                Return myFtpPrintPasswordChange
            End Get
            Set(ByVal Value As Parameter.CFtpPrintPasswordChange)
                ' The setter keeps the given object itself; only Copy produces a separate one.
                myFtpPrintPasswordChange = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the serialized string form; IsPortCommandSecurity reads and writes it as "On" or
        ''' "Off".
        ''' </summary>
        Private myPortCommandSecurity As String

        ''' <summary>
        ''' 許可するPORTコマンドとEPRTコマンド設定を取得または設定します。
        ''' </summary>
        ''' <value>True、False </value>
        ''' <returns>許可する場合:True, 禁止の場合False</returns>
        Public Property PortCommandSecurity() As String
            Get
                Return myPortCommandSecurity
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted, but only an exact, case-sensitive "On" reads as True
                ' through IsPortCommandSecurity.
                myPortCommandSecurity = Value
            End Set
        End Property
        ' 本機能を有効/無効にする
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Uses the same conversion as the Bonjour flag. "True" or "False" in any case, or
                ' a number, converts; anything else, including "", throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 許可するPORTコマンドとEPRTコマンド設定を取得または設定します。
        ''' </summary>
        ''' <value>True、False </value>
        ''' <returns>許可する場合:True, 禁止の場合False</returns>
        ''' <remarks>PortSecurityを模倣する</remarks>
        <XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' Reading this property can change the object: a Nothing or empty field is
                ' replaced by "Off". Example: objects holding "" and "Off" fail the
                ' PortCommandSecurity check in Equals, but once this getter runs on the first
                ' object, both hold "Off" and the check passes.
                If [String].IsNullOrEmpty(myPortCommandSecurity) Then
                    myPortCommandSecurity = Common_Off
                End If
                ' The comparison is ordinal and case-sensitive, so only "On" returns True; "on",
                ' "Off" or other non-empty text returns False and stays as it was.
                If myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only Common_On or Common_Off, so values set here read back
                ' identically through PortCommandSecurity and this property.
                If value Then
                    myPortCommandSecurity = Common_On
                Else
                    myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property

        'コマンドの禁止
        Private myCommandProhibition As String

        ''' <summary>
        ''' 禁止するコマンド設定を取得または設定します。
        ''' </summary>
        ''' <value>True、False </value>
        ''' <returns>Pasv_Epsv:True, Port_Eprt:False</returns>
        Public Property CommandProhibition() As String
            Get
                Return myCommandProhibition
            End Get
            Set(ByVal Value As String)
                ' Stored unchecked. The constructor sets it to Common_Off, which is neither of the
                ' two Prohibition_ values the class defines.
                myCommandProhibition = Value
            End Set
        End Property
        '禁止するコマンド
        Public Const Prohibition_Pasv_Epsv As [String] = "Pasv_Epsv"
        ''' <summary>
        ''' Both prohibition values are plain strings. CommandProhibition has no Boolean view, and
        ''' Equals compares it exactly as stored.
        ''' </summary>
        Public Const Prohibition_Port_Eprt As [String] = "Port_Eprt"

        ''' <summary>
        ''' Enable starts as "False" for the Boolean conversion in IsEnable, while the two command
        ''' settings start as "Off" for the On/Off scheme, so two spellings of "off" coexist in one
        ''' object.
        ''' </summary>
        Public Sub New()
            'POD NVの初期値と合わせる
            myEnable = "False"
            ' The password-change part is built here so that Copy and Equals have an object to
            ' call on a newly built instance.
            myFtpPrintPasswordChange = New Parameter.CFtpPrintPasswordChange
            '許可実施
            myPortCommandSecurity = Common_Off
            'コマンドの禁止
            myCommandProhibition = Common_Off
        End Sub

        ''' <summary>
        ''' Enable and the two command strings are assigned directly, since strings cannot be
        ''' changed in place.
        ''' </summary>
        Public Function Copy() As CFtpd
            Dim newObj As New CFtpd
            With newObj
                .Enable = Enable
                ' As with Proxy in CFtpClient, this part is duplicated through its own Copy.
                .FtpPrintPasswordChange = FtpPrintPasswordChange.Copy
                .PortCommandSecurity = PortCommandSecurity
                .CommandProhibition = CommandProhibition
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Checks Enable, the password-change part, PortCommandSecurity and CommandProhibition in
        ''' order, returning False at the first difference. A flag that IsPortCommandSecurity has
        ''' turned from "" into "Off" on only one side fails the third check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not FtpPrintPasswordChange.Equals(.FtpPrintPasswordChange) Then
                    Return False
                End If
                '許可設定
                If Not PortCommandSecurity.Equals(.PortCommandSecurity) Then
                    Return False
                End If
                'コマンドの禁止
                If Not CommandProhibition.Equals(.CommandProhibition) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''     <Network>
    '''         <Protocol>
    '''             <Http>
    '''             </Http>
    '''         </Protocol>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="Http")> _
    Public Class CHttp
        ''' <summary>
        ''' Http/Enable (入力)Trueの場合はIsEnableもTrue
        ''' </summary>
        Private myEnable As [String]
        '''<summary>
        ''' Http Portlist (入力)
        ''' </summary>

        Private myPortList As Parameter.CPortList

        '''<summary>
        ''' WebDavServerSetting (入力)
        ''' </summary>
        Private myWebDavServerSetting As Parameter.CWebDavServerSetting

        ''' <summary>
        ''' 本機能を有効にするかどうかを示す Boolean値 を取得または設定します。
        ''' </summary>
        ''' <returns> 本機能が有効の場合は True、無効の場合は False となります。  </returns>
        ''' <remarks>  </remarks>
        Public Property Enable() As [String]
            Get
                Return myEnable
            End Get
            Set(ByVal Value As [String])
                ' This class offers no Boolean view of Enable, so the text is stored, copied and
                ' compared exactly as given; it starts at "False".
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Http Portlist (入力)
        ''' </summary>
        Public Property PortList() As Parameter.CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal Value As Parameter.CPortList)
                ' The port list object is kept as passed; a Nothing here makes Copy and Equals
                ' throw, because both call into it.
                myPortList = Value
            End Set
        End Property

        ''' <summary>
        ''' WebDavServerSetting (入力)
        ''' Webdavサーバー設定
        ''' </summary>
        Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal Value As Parameter.CWebDavServerSetting)
                ' As with the port list, the WebDAV settings object is stored as given, and both
                ' Copy and Equals call methods on it.
                myWebDavServerSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Both nested settings are created here, so a new object, or one whose XML lacks them,
        ''' still has them when Copy and Equals run.
        ''' </summary>
        Public Sub New()
            'POD NVの初期値と合わせる
            myEnable = "False"
            myPortList = New Parameter.CPortList
            myWebDavServerSetting = New Parameter.CWebDavServerSetting
        End Sub

        ''' <summary>
        ''' Enable is assigned as an immutable string; the port list and the WebDAV settings each
        ''' come from their own Copy.
        ''' </summary>
        Public Function Copy() As CHttp
            Dim newObj As New CHttp
            With newObj
                .Enable = Enable
                .PortList = PortList.Copy
                .WebDavServerSetting = WebDavServerSetting.Copy
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Checks Enable first, then the port list and the WebDAV settings through their own
        ''' Equals; any single difference ends the comparison with False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not PortList.Equals(.PortList) Then
                    Return False
                End If
                'Webdavサーバー設定
                If Not WebDavServerSetting.Equals(.WebDavServerSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''     <Network>
    '''         <Protocol>
    '''             <Ieee8021x>
    '''             </Ieee8021x>
    '''         </Protocol>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x
        ''' <summary>IEEE802.1x 有効/無効</summary>
        Private myEnable As [String]
        ''' <summary>サプリカントの設定</summary>
        Private mySupplicant As Parameter.CSupplicant
        ''' <summary>PODに反映するかの設定</summary>
        Private myLanStop As [String]

        ''' <summary>
        ''' 本機能を有効にするかどうかを示す Boolean値 を取得または設定します。
        ''' </summary>
        ''' <returns> 本機能が有効の場合は True、無効の場合は False となります。  </returns>
        ''' <remarks>  </remarks>
        Public Property Enable() As [String]
            Get
                Return myEnable
            End Get
            Set(ByVal Value As [String])
                ' Any text is kept. IsEnable counts only "On" as enabled, so "True", the spelling
                ' of the Bonjour, FTP and HTTP flags, reads as off here.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' COMMON_ON and COMMON_OFF are the spellings IsEnable tests and writes for this flag.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' サプリカントの設定を返します。
        ''' </summary>
        Public Property Supplicant() As Parameter.CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal Value As Parameter.CSupplicant)
                ' The supplicant is kept as passed; a Nothing here makes Copy and Equals throw,
                ' since both call into it.
                mySupplicant = Value
            End Set
        End Property

        ''' <summary>
        ''' PODに反映するかの設定
        ''' </summary>
        Public Property LanStop() As [String]
            Get
                Return myLanStop
            End Get
            Set(ByVal Value As [String])
                ' LanStop is text that nothing in this class interprets; it is only copied and
                ' compared.
                myLanStop = Value
            End Set
        End Property
        ' 本機能を有効/無効にする
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If
                ' Only an exact, case-sensitive "On" returns True; "on", "True" and any other
                ' non-empty text return False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Example: a new object holds Enable "". Setting IsEnable = False stores "Off",
                ' and Equals against another new object then returns False at the Enable check,
                ' although both read as disabled.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>新規作成時必ず必要 </remarks>
        Public Sub New()
            'POD NVの初期値と合わせる
            myEnable = ""
            ' Enable starts as "" rather than "Off", which IsEnable reads as off.
            ' LanStop starts as "" so that Equals can compare it.
            mySupplicant = New Parameter.CSupplicant
            myLanStop = ""
        End Sub

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>New CIeee8021x Object </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIeee8021x
            ' Enable and LanStop are assigned as stored, so an empty Enable stays "" in the copy;
            ' the supplicant comes from its own Copy.
            Dim newObj As New CIeee8021x
            With newObj
                .Enable = Enable
                .Supplicant = Supplicant.Copy
                .LanStop = LanStop
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Compares Enable, the supplicant and LanStop in order. Enable is raw text here, so "" and
        ''' "Off" differ even though IsEnable reads both as False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Supplicant.Equals(.Supplicant) Then
                    Return False
                End If
                If Not LanStop.Equals(.LanStop) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''     <Network>
    '''         <Protocol>
    '''             <CertificateVerification>
    '''             </CertificateVerification>
    '''         </Protocol>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification
        ''' <summary>有効/無効 (入力)</summary>
        Private myEnable As String
        ''' <summary>
        ''' These are the values the setter of IsEnable writes; its getter also puts COMMON_OFF in
        ''' place of a Nothing or empty flag.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Enable is the serialized text form. It starts as "" and accepts any text, and IsEnable
        ''' gives the Boolean view of it.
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
        ''' The wait time is kept as text and never parsed here; it starts as "".
        ''' </summary>
        Private myTimeOut As String

        ''' <summary>
        ''' 疎通確認の際の待ち時間を設定する。
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(value As String)
                myTimeOut = value
            End Set
        End Property

        '証明書発行局 URL
        ''' <summary>疎通確認したいサーバアドレス</summary>
        Private myServiceAddress As String
        ''' <summary>疎通確認したいサーバアドレス</summary>
        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal value As String)
                ' The address is stored as given and compared case-sensitively in Equals.
                myServiceAddress = value
            End Set
        End Property

        ''' <summary>
        ''' プロキシの設定。
        ''' </summary>
        ''' <remarks></remarks>
        Private myProxy As Parameter.CProxy
        ''' <summary>
        ''' The proxy is kept as passed. Copy duplicates it through its own Copy, and Equals
        ''' compares it through its own Equals.
        ''' </summary>
        Public Property Proxy() As Parameter.CProxy
            Get
                Return myProxy
            End Get
            Set(value As Parameter.CProxy)
                myProxy = value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only Enable is written and read by
        ''' XmlSerializer.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A Nothing or empty Enable becomes "Off"
                ' on read, which changes what Equals compares and what is serialized.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' After the substitution above, only an exact, case-sensitive "On" returns True;
                ' other non-empty text is left as it is and reads as False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only COMMON_ON or COMMON_OFF, replacing whatever was there,
                ' including the initial "".
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>新規作成時必ず必要 </remarks>
        Public Sub New()
            'POD NVの初期値と合わせる
            myEnable = ""
            ' TimeOut and ServiceAddress start as "" rather than Nothing so Equals can call their
            ' Equals on a new object; the proxy is created for the same reason.
            myTimeOut = ""
            myServiceAddress = ""
            myProxy = New Parameter.CProxy
        End Sub

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>New CCertificateVerification Object </returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCertificateVerification
            ' Enable is copied as stored. Example: before any IsEnable read, the copy gets "".
            ' Reading IsEnable on just the original then makes its flag "Off", and Equals between
            ' the two returns False.
            Dim newObj As New CCertificateVerification
            With newObj
                .Enable = Enable
                .TimeOut = TimeOut
                .ServiceAddress = ServiceAddress
                .Proxy = Proxy.Copy
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Compares Enable, TimeOut, ServiceAddress and then the proxy, returning False at the
        ''' first difference. A Nothing string on this side, or a Nothing objInfo, throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not ServiceAddress.Equals(.ServiceAddress) Then
                    Return False
                End If
                If Not Proxy.Equals(.Proxy) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    '''     <Network>
    '''         <Other/>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="AndroidPanel")> _
    Public Class CAndroidPanel

#Region " Constant Definition "

#Region " XML NV用 Constant Definition "

        ''' <summary>
        ''' 表示方法:スピード優先
        ''' </summary>
        Public Const DisplayMethod_Speed As String = "Speed"

        ''' <summary>
        ''' 表示方法:標準
        ''' </summary>
        Public Const DisplayMethod_Standard As String = "Standard"

        ''' <summary>
        ''' 表示方法:高画質
        ''' </summary>
        Public Const DisplayMethod_Quality As String = "Quality"

        ''' <summary>
        ''' ユーザー識別フラグ:接続許可 True
        ''' </summary>
        Public Const AllowConnection_On As String = "On"

        ''' <summary>
        ''' ユーザー識別フラグ:接続許可 False
        ''' </summary>
        Public Const AllowConnection_Off As String = "Off"

        ''' <summary>
        ''' ユーザー識別フラグ:接続許可 NULL
        ''' </summary>
        ''' <remarks>本機によるデフォルト値はなし。Nullの場合、ON扱い </remarks>
        Public Const AllowConnection_Unindentified As String = "Unidentified"

        ''' <summary>
        ''' ユーザー識別フラグ:入力中工程の確認表示 True
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_On As String = "On"

        ''' <summary>
        ''' ユーザー識別フラグ:入力中工程の確認表示 False
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_Off As String = "Off"

        ''' <summary>
        ''' ユーザー識別フラグ:入力中工程の確認表示 NULL
        ''' </summary>
        ''' <remarks>本機によるデフォルト値はなし。Nullの場合、ON扱い </remarks>
        Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"

        ''' <summary>
        ''' RemoteKeyboard:表示切替:ON
        ''' </summary>
        Public Const RemoteKeyboard_On As String = "On"

        ''' <summary>
        ''' RemoteKeyboard:表示切替:Off
        ''' </summary>
        Public Const RemoteKeyboard_Off As String = "Off"

        ''' <summary>
        ''' ConnectConfirmationScreen:接続確認画面:ON
        ''' </summary>
        Public Const ConnectConfirmationScreen_On As String = "On"

        ''' <summary>
        ''' ConnectConfirmationScreen:接続確認画面:Off
        ''' </summary>
        Public Const ConnectConfirmationScreen_Off As String = "Off"

        ''' <summary>
        ''' AddressBookCollaboration:アドレス帳連携:ON
        ''' </summary>
        Public Const AddressBookCollaboration_On As String = "On"

        ''' <summary>
        ''' AddressBookCollaboration:アドレス帳連携:Off
        ''' </summary>
        Public Const AddressBookCollaboration_Off As String = "Off"

        ''' <summary>
        ''' ScanToAndroid:スキャン to Android TM の使用:ON
        ''' </summary>
        Public Const ScanToAndroid_On As String = "On"

        ''' <summary>
        ''' ScanToAndroid:スキャン to Android TM の使用:Off
        ''' </summary>
        Public Const ScanToAndroid_Off As String = "Off"

        ''' <summary>
        ''' PreferredBootMode:通常起動モード:リモートアクセスモード
        ''' </summary>
        Public Const PreferredBootMode_RemoteAccessMode As String = "RemoteAccessMode"

        ''' <summary>
        ''' PreferredBootMode:通常起動モード:リモートキーボード操作モード
        ''' </summary>
        Public Const PreferredBootMode_RemoteKeyboardOperationMode As String = "RemoteKeyboardOperationMode"

        ''' <summary>
        ''' PreferredBootMode:通常起動モード:アドレス帳連携モード
        ''' </summary>
        Public Const PreferredBootMode_AddressBookLinkedMode As String = "AddressBookLinkedMode"

        ''' <summary>
        ''' KeyboardLinkNfcRestriction:アドレス帳連携モード SNFC機能制限設定(タッチ操作時のリモートキーボード連携を制限する)リモートキーボード操作モード
        ''' </summary>
        Public Const KeyboardLinkNfcRestriction_NfcOnly As String = "NfcOnly"

        ''' <summary>
        ''' KeyboardLinkNfcRestriction:アドレス帳連携モード SNFC機能制限設定(タッチ操作時のリモートキーボード連携を制限しない)リモートキーボード操作モード
        ''' </summary>
        Public Const KeyboardLinkNfcRestriction_NoRestriction As String = "NoRestriction"

        ''' <summary>
        ''' AddressLinkNfcRestriction:アドレス帳連携モード SNFC機能制限設定(タッチ操作時のアドレス帳連携を制限する)アドレス帳連携モード
        ''' </summary>
        Public Const AddressLinkNfcRestriction_NfcOnly As String = "NfcOnly"

        ''' <summary>
        ''' AddressLinkNfcRestriction:アドレス帳連携モード SNFC機能制限設定(タッチ操作時のアドレス帳連携を制限しない)アドレス帳連携モード
        ''' </summary>
        Public Const AddressLinkNfcRestriction_NoRestriction As String = "NoRestriction"

#End Region ' XML NV用 Constant Definition

#End Region ' Constant Definition

#Region " Instance Variables "

        ''' <summary>
        ''' The first nine settings are strings intended to hold the constants above. The setters
        ''' accept any text, so only the constructor guarantees values from those sets.
        ''' </summary>
        Private myDisplayMethod As String
        ''' <summary>
        ''' The connection timeout is text that nothing in this class parses; it starts as "1".
        ''' </summary>
        Private myConnectionTimeout As String
        ''' <summary>
        ''' AllowConnection and ContinuedOperationCheckDisplay have a third named value,
        ''' "Unidentified", alongside "On" and "Off".
        ''' </summary>
        Private myAllowConnection As String
        Private myContinuedOperationCheckDisplay As String
        Private myRemoteKeyboard As String
        Private myConnectConfirmationScreen As String
        Private myAddressBookCollaboration As String
        Private myScanToAndroid As String
        Private myPreferredBootMode As String
        ''' <summary>
        ''' Both link objects are created in the constructor and handled through their own Copy and
        ''' Equals.
        ''' </summary>
        Private myKeyboardLink As Parameter.CKeyboardLink
        Private myAddressLink As Parameter.CAddressLink

#End Region ' Instance Variables

#Region " Public Instance Properties "

        ''' <summary>
        ''' 表示方法 を取得または設定します。
        ''' </summary>
        ''' <returns>DisplayMethod_Speed ( A T M Y = Speed )</returns>
        ''' <returns>DisplayMethod_Standard ( A T M Y = Standard )</returns>
        ''' <returns>DisplayMethod_Quality ( A T M Y = Quality )</returns>
        ''' <remarks></remarks>
        Public Property DisplayMethod() As String
            Get
                Return Me.myDisplayMethod
            End Get
            Set(ByVal value As String)
                ' Stored unchecked. Equals compares ordinally, so "speed" would not equal
                ' DisplayMethod_Speed.
                Me.myDisplayMethod = value
            End Set
        End Property

        ''' <summary>
        ''' コネクションタイムアウト を取得または設定します。
        ''' </summary>
        ''' <remarks>   </remarks>
        Public Property ConnectionTimeout() As String
            Get
                Return Me.myConnectionTimeout
            End Get
            Set(ByVal value As String)
                Me.myConnectionTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' 通信許可の有効/無効を示す列挙型 AllowConnection を取得または設定します。
        ''' </summary>
        ''' <returns>AllowConnection_On (ATMY = On)</returns>
        ''' <returns>AllowConnection_Off (ATMY = Off)</returns>
        ''' <remarks>本機によるデフォルト値はなし。Nullの場合、ON扱い</remarks>
        Public Property AllowConnection() As String
            Get
                Return Me.myAllowConnection
            End Get
            Set(ByVal value As String)
                ' A Nothing stored here, as in any of these string properties, makes Equals on
                ' this object throw NullReferenceException when it reaches this field.
                Me.myAllowConnection = value
            End Set
        End Property

        ''' <summary>
        ''' 継続操作確認表示と本機を使用しましょうの間に表示されるかどうかを示す Boolean値 ContinuedOperationCheckDisplay を取得または設定します。
        ''' </summary>
        ''' <returns>ContinuedOperationCheckDisplay_On (ATMY = On)</returns>
        ''' <returns>ContinuedOperationCheckDisplay_Off (ATMY = Off)</returns>
        ''' <returns>ContinuedOperationCheckDisplay_Unindentified</returns>
        ''' <remarks>本機によるデフォルト値はなし。Nullの場合、ON扱い</remarks>
        Public Property ContinuedOperationCheckDisplay() As String
            Get
                Return Me.myContinuedOperationCheckDisplay
            End Get
            Set(ByVal value As String)
                Me.myContinuedOperationCheckDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' 操作パネルでのキーボード操作を示す Boolean値 RemoteKeyboard を取得または設定します。
        ''' </summary>
        ''' <returns>RemoteKeyboard_On (ATMY = On)</returns>
        ''' <returns>RemoteKeyboard_Off (ATMY = Off)</returns>
        ''' <remarks></remarks>
        Public Property RemoteKeyboard() As String
            Get
                Return Me.myRemoteKeyboard
            End Get
            Set(ByVal value As String)
                Me.myRemoteKeyboard = value
            End Set
        End Property

        ''' <summary>
        ''' 接続確認画面を示す Boolean値 ConnectConfirmationScreen を取得または設定します。
        ''' </summary>
        ''' <returns>ConnectConfirmationScreen_On (ATMY = On)</returns>
        ''' <returns>ConnectConfirmationScreen_Off (ATMY = Off)</returns>
        ''' <remarks></remarks>
        Public Property ConnectConfirmationScreen() As String
            Get
                Return Me.myConnectConfirmationScreen
            End Get
            Set(ByVal value As String)
                Me.myConnectConfirmationScreen = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳の連携を行うかを示す Boolean値 AddressBookCollaboration を取得または設定します。
        ''' </summary>
        ''' <returns>AddressBookCollaboration_On (ATMY = On)</returns>
        ''' <returns>AddressBookCollaboration_Off (ATMY = Off)</returns>
        ''' <remarks></remarks>
        Public Property AddressBookCollaboration() As String
            Get
                Return Me.myAddressBookCollaboration
            End Get
            Set(ByVal value As String)
                Me.myAddressBookCollaboration = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン to Android TMの使用するかを示す Boolean値 ScanToAndroid を取得または設定します。
        ''' </summary>
        ''' <returns>ScanToAndroid_On (ATMY = On)</returns>
        ''' <returns>ScanToAndroid_Off (ATMY = Off)</returns>
        ''' <remarks></remarks>
        Public Property ScanToAndroid() As String
            Get
                Return Me.myScanToAndroid
            End Get
            Set(ByVal value As String)
                Me.myScanToAndroid = value
            End Set
        End Property

        ''' <summary>
        ''' 通常起動モード を取得または設定します。
        ''' </summary>
        ''' <returns>PreferredBootMode_RemoteAccessMode(A T M Y = RemoteAccessMode)</returns>
        ''' <returns>PreferredBootMode_RemoteKeyboardOperationMode(A T M Y = RemoteKeyboardOperationMode)</returns>
        ''' <returns>PreferredBootMode_AddressBookLinkedMode(A T M Y = AddressBookLinkedMode)</returns>
        ''' <remarks></remarks>
        Public Property PreferredBootMode() As String
            Get
                Return Me.myPreferredBootMode
            End Get
            Set(ByVal value As String)
                ' Any text is accepted; the class defines three PreferredBootMode_ values for this
                ' setting.
                Me.myPreferredBootMode = value
            End Set
        End Property

        ''' <summary>
        ''' リモートキーボード連携 を取得または設定します。
        ''' </summary>
        ''' <returns>型 CKeyboardLink</returns>
        ''' <remarks></remarks>
        Public Property KeyboardLink() As Parameter.CKeyboardLink
            Get
                Return Me.myKeyboardLink
            End Get
            Set(ByVal value As Parameter.CKeyboardLink)
                ' The link object is stored as given, not copied; duplication happens only in
                ' Copy.
                Me.myKeyboardLink = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳連携 を取得または設定します。
        ''' </summary>
        ''' <returns>型 CAddressLink</returns>
        ''' <remarks></remarks>
        Public Property AddressLink() As Parameter.CAddressLink
            Get
                Return Me.myAddressLink
            End Get
            Set(ByVal value As Parameter.CAddressLink)
                Me.myAddressLink = value
            End Set
        End Property

#End Region ' Public Instance Properties

#Region " Public Instance Constructors "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>新規作成時は必ず必要</remarks>
        Public Sub New()
            ' POD の初期値と合わせる
            Me.myDisplayMethod = CAndroidPanel.DisplayMethod_Speed
            ' The timeout default is the literal "1"; every other string default is taken from the
            ' constants above, matching the spellings Equals compares against.
            Me.myConnectionTimeout = "1"
            ' Connection permission, the ongoing-operation check and the remote keyboard start On.
            ' The confirmation screen, address book collaboration and scan-to-Android start Off.
            Me.myAllowConnection = CAndroidPanel.AllowConnection_On
            Me.myContinuedOperationCheckDisplay = CAndroidPanel.ContinuedOperationCheckDisplay_On
            Me.myRemoteKeyboard = CAndroidPanel.RemoteKeyboard_On
            Me.myConnectConfirmationScreen = CAndroidPanel.ConnectConfirmationScreen_Off
            Me.myAddressBookCollaboration = CAndroidPanel.AddressBookCollaboration_Off
            Me.myScanToAndroid = CAndroidPanel.ScanToAndroid_Off
            ' The boot mode starts as the remote access mode.
            Me.myPreferredBootMode = CAndroidPanel.PreferredBootMode_RemoteAccessMode
            ' Both link objects are created so that Copy and Equals can call into them on a new
            ' instance.
            Me.myKeyboardLink = New Parameter.CKeyboardLink()
            Me.myAddressLink = New Parameter.CAddressLink()
        End Sub

#End Region ' Public Instance Constructors

#Region " Public Instance Functions "

        ''' <summary>
        ''' CAndroidPanel オブジェクトの複製を生成します。
        ''' </summary>
        ''' <returns>このインスタンスとよく似た新しい CAndroidPanel オブジェクト。</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAndroidPanel
            ' Nine strings are assigned unchanged and the two link objects go through their own
            ' Copy, overwriting every default set by the new object's constructor.
            Dim objInfo As New CAndroidPanel
            With objInfo
                .DisplayMethod = Me.DisplayMethod
                .ConnectionTimeout = Me.ConnectionTimeout
                .AllowConnection = Me.AllowConnection
                .ContinuedOperationCheckDisplay = Me.ContinuedOperationCheckDisplay
                .RemoteKeyboard = Me.RemoteKeyboard
                .ConnectConfirmationScreen = Me.ConnectConfirmationScreen
                .AddressBookCollaboration = Me.AddressBookCollaboration
                .ScanToAndroid = Me.ScanToAndroid
                .PreferredBootMode = Me.PreferredBootMode
                .KeyboardLink = Me.KeyboardLink.Copy
                .AddressLink = Me.AddressLink.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの値が等しいかどうかを比較します。
        ''' </summary>
        ''' <param name="objInfo">この値と比較するオブジェクト。</param>
        ''' <returns>オブジェクトが等しい場合は true。それ以外の場合は false。</returns>
        ''' <remarks>  </remarks>
        Public Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
            ' Makes eleven checks in field order and returns False at the first difference. A call
            ' through an Object-typed variable reaches the inherited Object.Equals instead of this
            ' method.
            With objInfo
                If Not Me.DisplayMethod.Equals(.DisplayMethod) Then
                    Return False
                End If
                If Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then
                    Return False
                End If
                ' No state mapping happens here, so "Unidentified" and "On" compare as different
                ' values.
                If Not Me.AllowConnection.Equals(.AllowConnection) Then
                    Return False
                End If
                If Not Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) Then
                    Return False
                End If
                If Not Me.RemoteKeyboard.Equals(.RemoteKeyboard) Then
                    Return False
                End If
                If Not Me.ConnectConfirmationScreen.Equals(.ConnectConfirmationScreen) Then
                    Return False
                End If
                If Not Me.AddressBookCollaboration.Equals(.AddressBookCollaboration) Then
                    Return False
                End If
                If Not Me.ScanToAndroid.Equals(.ScanToAndroid) Then
                    Return False
                End If
                If Not Me.PreferredBootMode.Equals(.PreferredBootMode) Then
                    Return False
                End If
                ' The two link objects are compared last, each through its own Equals.
                If Not Me.KeyboardLink.Equals(.KeyboardLink) Then
                    Return False
                End If
                If Not Me.AddressLink.Equals(.AddressLink) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    '''     <Network>
    '''         <BmlinksSetting>
    '''         </BmlinksSetting>
    '''     </Network>
    ''' </summary>
    <XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting
        ''' <summary>BMLinks 有効/無効 (入力)</summary>
        Private myEnableBmlinks As String
        ''' <summary>印刷時のSSL (入力)</summary>
        Private myEnablePrintSsl As String
        ''' <summary>
        ''' The four port numbers (plain and SSL, for SOAP and for TIFF) are text; none is parsed or
        ''' range-checked here.
        ''' </summary>
        Private mySoapPortNo As String
        Private myTiffPortNo As String
        Private mySoapSslPortNo As String
        Private myTiffSslPortNo As String
        ''' <summary>
        ''' The request and response timeouts are also text and start at "30".
        ''' </summary>
        Private myClientRequestTimeOut As String
        Private myClientResponseTimeOut As String
        ''' <summary>
        ''' Intended for one of the ADVERTISECACHEMAXAGE_ values, durations spelled with a unit
        ''' suffix such as "30Min" or "24Hr"; nothing enforces that.
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String
        ''' <summary>
        ''' PrintServiceName and FriendlyName are free text compared case-sensitively by Equals.
        ''' </summary>
        Private myPrintServiceName As String
        Private myFriendlyName As String
        ''' <summary>
        ''' The setup information is a nested object duplicated and compared through its own Copy
        ''' and Equals.
        ''' </summary>
        Private mySetupInfo As Parameter.CSetupInfo
        ''' <summary>
        ''' Intended for NOTIFICATION_ENABLE or NOTIFICATION_DISABLE, though it starts as "".
        ''' </summary>
        Private myEnableNotification As String

        ''' <summary>
        ''' EnableBmlinks has three named states, "Enable", "PrintDisable" and "Disable", rather
        ''' than an on/off pair.
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
        Public Const BMLINKS_DISABLE As String = "Disable"
        ''' <summary>
        ''' EnablePrintSsl uses "Off", "SslOnly" or "SslBoth".
        ''' </summary>
        Public Const PRINTSSL_OFF As String = "Off"
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
        ''' <summary>
        ''' The cache-age values run from "30Min" to "24Hr" as plain strings; nothing converts them
        ''' to a time span.
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"
        ''' <summary>
        ''' NOTIFICATION_ENABLE is spelled the same as BMLINKS_ENABLE, so both settings share the
        ''' text "Enable".
        ''' </summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        Public Const NOTIFICATION_DISABLE As String = "Disable"

        ''' <summary>
        ''' Each property in this class is a plain pass-through with no checks; the constants list
        ''' the intended values, but the setters accept anything.
        ''' </summary>
        Public Property EnableBmlinks() As String
            Get
                Return myEnableBmlinks
            End Get
            Set(ByVal value As String)
                myEnableBmlinks = value
            End Set
        End Property

        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal value As String)
                myEnablePrintSsl = value
            End Set
        End Property

        ''' <summary>
        ''' A port stored as text means Equals treats "80" and "080" as different.
        ''' </summary>
        Public Property SoapPortNo() As String
            Get
                Return mySoapPortNo
            End Get
            Set(ByVal value As String)
                mySoapPortNo = value
            End Set
        End Property

        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal value As String)
                myTiffPortNo = value
            End Set
        End Property

        Public Property SoapSslPortNo() As String
            Get
                Return mySoapSslPortNo
            End Get
            Set(ByVal value As String)
                mySoapSslPortNo = value
            End Set
        End Property

        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal value As String)
                myTiffSslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' The timeout is stored as text and never converted to a number here.
        ''' </summary>
        Public Property ClientRequestTimeOut() As String
            Get
                Return myClientRequestTimeOut
            End Get
            Set(ByVal value As String)
                myClientRequestTimeOut = value
            End Set
        End Property

        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal value As String)
                myClientResponseTimeOut = value
            End Set
        End Property

        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal value As String)
                myAdvertiseCacheMaxAge = value
            End Set
        End Property

        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal value As String)
                myPrintServiceName = value
            End Set
        End Property

        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal value As String)
                myFriendlyName = value
            End Set
        End Property

        Public Property SetupInfo() As Parameter.CSetupInfo
            Get
                Return mySetupInfo
            End Get
            Set(ByVal value As Parameter.CSetupInfo)
                ' The setter keeps the given object; storing Nothing makes Copy and Equals throw,
                ' since both call into it.
                mySetupInfo = value
            End Set
        End Property

        Public Property EnableNotification() As String
            Get
                Return myEnableNotification
            End Get
            Set(ByVal value As String)
                myEnableNotification = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks>新規作成時必ず必要 </remarks>
        Public Sub New()
            ' EnableBmlinks, EnablePrintSsl, AdvertiseCacheMaxAge and EnableNotification start as
            ' "", outside their constant sets, so a new object holds none of the named states
            ' until one is assigned or loaded.
            myEnableBmlinks = ""
            myEnablePrintSsl = ""
            ' Every port starts as "1" and both timeouts as "30"; these are text defaults only.
            mySoapPortNo = "1"
            myTiffPortNo = "1"
            mySoapSslPortNo = "1"
            myTiffSslPortNo = "1"
            myClientRequestTimeOut = "30"
            myClientResponseTimeOut = "30"
            myAdvertiseCacheMaxAge = ""
            myPrintServiceName = ""
            myFriendlyName = ""
            ' SetupInfo is created here so that Copy and Equals can call into it on a new
            ' instance.
            mySetupInfo = New Parameter.CSetupInfo
            myEnableNotification = ""
        End Sub

        ''' <summary>
        ''' Twelve strings are assigned directly, and SetupInfo goes through its own Copy.
        ''' </summary>
        Public Function Copy() As CBmlinksSetting
            Dim newObj As New CBmlinksSetting
            With newObj
                .EnableBmlinks = EnableBmlinks
                .EnablePrintSsl = EnablePrintSsl
                .SoapPortNo = SoapPortNo
                .TiffPortNo = TiffPortNo
                .SoapSslPortNo = SoapSslPortNo
                .TiffSslPortNo = TiffSslPortNo
                .ClientRequestTimeOut = ClientRequestTimeOut
                .ClientResponseTimeOut = ClientResponseTimeOut
                .AdvertiseCacheMaxAge = AdvertiseCacheMaxAge
                .PrintServiceName = PrintServiceName
                .FriendlyName = FriendlyName
                .SetupInfo = SetupInfo.Copy
                .EnableNotification = EnableNotification
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Makes thirteen checks in field order and returns False at the first difference. A
        ''' Nothing string on this side, or a Nothing objInfo, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            With objInfo
                If Not EnableBmlinks.Equals(.EnableBmlinks) Then
                    Return False
                End If
                If Not EnablePrintSsl.Equals(.EnablePrintSsl) Then
                    Return False
                End If
                If Not SoapPortNo.Equals(.SoapPortNo) Then
                    Return False
                End If
                If Not TiffPortNo.Equals(.TiffPortNo) Then
                    Return False
                End If
                If Not SoapSslPortNo.Equals(.SoapSslPortNo) Then
                    Return False
                End If
                If Not TiffSslPortNo.Equals(.TiffSslPortNo) Then
                    Return False
                End If
                If Not ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then
                    Return False
                End If
                If Not ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then
                    Return False
                End If
                If Not AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then
                    Return False
                End If
                If Not PrintServiceName.Equals(.PrintServiceName) Then
                    Return False
                End If
                If Not FriendlyName.Equals(.FriendlyName) Then
                    Return False
                End If
                ' SetupInfo is the only nested object here, so its own Equals decides this step.
                If Not SetupInfo.Equals(.SetupInfo) Then
                    Return False
                End If
                If Not EnableNotification.Equals(.EnableNotification) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
