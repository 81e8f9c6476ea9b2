' Holds a device's general information and its installed options as plain objects that the XML
' serializer reads and writes, with no validation or logic beyond member-wise copy and comparison.
' CDeviceGeneralInfo owns a general contact, a user contact, a time object and a version
' collection. Its Copy assigns each string directly and calls each nested object's Copy, and its
' Equals compares strings with String.Equals and nested objects with their own Equals.
' CGeneralContact and CLoadingOption follow the same pattern. Every string field starts
' non-Nothing, so Copy and Equals work on a freshly constructed instance without null checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' 情報(一般)
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' Empty-string defaults matter because Equals calls String.Equals on this object's own
        ''' values. If a setter stores Nothing, Equals on this object throws NullReferenceException,
        ''' while a Nothing on the other side only makes the comparison return False.
        ''' </summary>
        Private myCompany As String = ""                        '製造会社
        Private myOem As String = ""                            'OEM
        Private myProductName As String = ""                    '品名
        Private myProductID As String = ""                      '品名ID
        Private mySerialNumber As String = ""                   '機械号機
        Private myExternalIfMode As String = ""                 '外部IFキット
        ''' <summary>
        ''' The nested objects are created eagerly, because Copy and Equals call methods on them
        ''' without checking for Nothing.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact()       '(一般)コンタクト
        ''' <summary>
        ''' The field and type keep the spelling UserContanct; the XML element name is set
        ''' separately on the property below.
        ''' </summary>
        Private myUserContanct As New CUserContanct             '(ユーザ用)コンタクト
        Private myTime As New Common.CCommonTime                '時刻
        Private myGreekEnable As String = ""                    'ギリシャ語フォントの有無
        Private myHebrewEnable As String = ""                   'ヘブライ語フォントの有無
        Private myMarketArea As String = ""                     'マーケットエリア
        ''' <summary>
        ''' This is the only string field in the class that does not start empty: a new instance
        ''' holds "OT". For example, a fresh object compared with one whose FaxMarketArea was set to
        ''' "" is unequal.
        ''' </summary>
        Private myFaxMarketArea As String = FaxMarketArea_OT    'Faxマーケットエリア
        Private myFls As String = ""                            'FLS
        Private myType8K As String = ""                            '8Kタイプ
        Private myType16K As String = ""                            '16Kタイプ
        ''' <summary>
        ''' Copy duplicates this collection through the collection's own Copy, and Equals compares
        ''' it through the collection's own Equals.
        ''' </summary>
        Private myVersionList As CVersionCollection = New CVersionCollection                             'システムコントローラのリスト
        Private myDeviceID As String = ""                   'デバイスＩＤ


        ''' <summary> マーケットエリア 日本 </summary>
        Public Const MarketArea_Japan As String = "Japan"
        ''' <summary> マーケットエリア 北米 </summary>
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        ''' <summary> マーケットエリア ヨーロッパ＆アジア </summary>
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary> FLS1 </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        ''' <summary> FLS2 </summary>
        Public Const Fls_Fls2 As String = "Fls2"
        ''' <summary> FLS3 </summary>
        Public Const Fls_Fls3 As String = "Fls3"
        ''' <summary> FLS4 </summary>
        Public Const Fls_Fls4 As String = "Fls4"
        ''' <summary> FLS5 </summary>
        Public Const Fls_Fls5 As String = "Fls5"
        ''' <summary> FLS6 </summary>
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary> FAXマーケットエリア JP 日本 </summary>
        Public Const FaxMarketArea_JP As String = "JP"
        ''' <summary> FAXマーケットエリア AU オーストラリア </summary>
        Public Const FaxMarketArea_AU As String = "AU"
        ''' <summary> FAXマーケットエリア NZ ニュージーランド </summary>
        Public Const FaxMarketArea_NZ As String = "NZ"
        ''' <summary> FAXマーケットエリア EU ヨーロッパ </summary>
        Public Const FaxMarketArea_EU As String = "EU"
        ''' <summary> FAXマーケットエリア DE ドイツ </summary>
        Public Const FaxMarketArea_DE As String = "DE"
        ''' <summary> FAXマーケットエリア GB イギリス </summary>
        Public Const FaxMarketArea_GB As String = "GB"
        ''' <summary> FAXマーケットエリア FR フランス </summary>
        Public Const FaxMarketArea_FR As String = "FR"
        ''' <summary> FAXマーケットエリア CH スイス </summary>
        Public Const FaxMarketArea_CH As String = "CH"
        ''' <summary> FAXマーケットエリア NL オランダ </summary>
        Public Const FaxMarketArea_NL As String = "NL"
        ''' <summary> FAXマーケットエリア BE ベルギー </summary>
        Public Const FaxMarketArea_BE As String = "BE"
        ''' <summary> FAXマーケットエリア BR ブラジル </summary>
        Public Const FaxMarketArea_BR As String = "BR"
        ''' <summary> FAXマーケットエリア AT オーストリア </summary>
        Public Const FaxMarketArea_AT As String = "AT"
        ''' <summary> FAXマーケットエリア NO ノルウェー </summary>
        Public Const FaxMarketArea_NO As String = "NO"
        ''' <summary> FAXマーケットエリア SE スウェーデン </summary>
        Public Const FaxMarketArea_SE As String = "SE"
        ''' <summary> FAXマーケットエリア FI フィンランド </summary>
        Public Const FaxMarketArea_FI As String = "FI"
        ''' <summary> FAXマーケットエリア IE アイルランド </summary>
        Public Const FaxMarketArea_IE As String = "IE"
        ''' <summary> FAXマーケットエリア DK デンマーク </summary>
        Public Const FaxMarketArea_DK As String = "DK"
        ''' <summary> FAXマーケットエリア IT イタリア </summary>
        Public Const FaxMarketArea_IT As String = "IT"
        ''' <summary> FAXマーケットエリア ES スペイン </summary>
        Public Const FaxMarketArea_ES As String = "ES"
        ''' <summary> FAXマーケットエリア PT ポルトガル </summary>
        Public Const FaxMarketArea_PT As String = "PT"
        ''' <summary> FAXマーケットエリア PL ポーランド </summary>
        Public Const FaxMarketArea_PL As String = "PL"
        ''' <summary> FAXマーケットエリア ZA 南アフリカ </summary>
        Public Const FaxMarketArea_ZA As String = "ZA"
        ''' <summary> FAXマーケットエリア TW 台湾 </summary>
        Public Const FaxMarketArea_TW As String = "TW"
        ''' <summary> FAXマーケットエリア SA サウジアラビア </summary>
        Public Const FaxMarketArea_SA As String = "SA"
        ''' <summary> FAXマーケットエリア CN 中国 </summary>
        Public Const FaxMarketArea_CN As String = "CN"
        ''' <summary> FAXマーケットエリア MY マレーシア </summary>
        Public Const FaxMarketArea_MY As String = "MY"
        ''' <summary> FAXマーケットエリア SG シンガポール </summary>
        Public Const FaxMarketArea_SG As String = "SG"
        ''' <summary> FAXマーケットエリア KR 韓国 </summary>
        Public Const FaxMarketArea_KR As String = "KR"
        ''' <summary> FAXマーケットエリア US アメリカ </summary>
        Public Const FaxMarketArea_US As String = "US"
        ''' <summary> FAXマーケットエリア CA カナダ </summary>
        Public Const FaxMarketArea_CA As String = "CA"
        ''' <summary> FAXマーケットエリア AR アルゼンチン </summary>
        Public Const FaxMarketArea_AR As String = "AR"
        ''' <summary> FAXマーケットエリア HK 香港 </summary>
        Public Const FaxMarketArea_HK As String = "HK"
        ''' <summary> FAXマーケットエリア OT その他 </summary>
        Public Const FaxMarketArea_OT As String = "OT"
        ''' <summary> FAXマーケットエリア VN ベトナム </summary>
        Public Const FaxMarketArea_VN As String = "VN"
        ''' <summary> FAXマーケットエリア PH フィリピン </summary>
        Public Const FaxMarketArea_PH As String = "PH"
        ''' <summary> FAXマーケットエリア RU ロシア </summary>
        Public Const FaxMarketArea_RU As String = "RU"


        ''' <summary>製造会社</summary>
        Public Property Company() As [String]
            Get
                Return myCompany
            End Get
            Set(ByVal value As [String])
                ' Like every setter in this file, this one stores the value as given, including
                ' Nothing or any string, with no check.
                myCompany = value
            End Set
        End Property

        ''' <summary>OEM</summary>
        Public Property Oem() As [String]
            Get
                Return myOem
            End Get
            Set(ByVal value As [String])
                myOem = value
            End Set
        End Property

        ''' <summary>品名</summary>
        Public Property ProductName() As [String]
            Get
                Return myProductName
            End Get
            Set(ByVal value As [String])
                myProductName = value
            End Set
        End Property

        ''' <summary>品名ID</summary>
        Public Property ProductID() As [String]
            Get
                Return myProductID
            End Get
            Set(ByVal value As [String])
                myProductID = value
            End Set
        End Property

        ''' <summary>機械号機</summary>
        Public Property SerialNumber() As [String]
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As [String])
                mySerialNumber = value
            End Set
        End Property

        ''' <summary>外部IFキット</summary>
        Public Property ExternalIfMode() As [String]
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal value As [String])
                myExternalIfMode = value
            End Set
        End Property

        ''' <summary>(一般)コンタクト</summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                myGeneralContact = value
            End Set
        End Property

        ''' <summary>(ユーザ用)コンタクト</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                ' The property spelling UserContanct is not what appears in XML: the attribute
                ' above writes and reads it as element UserContact. Renaming the property leaves
                ' the XML unchanged, but changing ElementName breaks reading XML written with the
                ' old name.
                Return myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                myUserContanct = value
            End Set
        End Property

        ''' <summary>時刻</summary>
        Public Property Time() As Common.CCommonTime
            Get
                ' Returns the held instance itself, so changes made through the returned object
                ' change this object too; use Copy for an independent value.
                Return myTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                myTime = value
            End Set
        End Property

        ''' <summary>ギリシャ語フォント対応機</summary>
        Public Property GreekEnable() As [String]
            Get
                Return myGreekEnable
            End Get
            Set(ByVal value As [String])
                myGreekEnable = value
            End Set
        End Property

        ''' <summary>ヘブライ語フォント対応機</summary>
        Public Property HebrewEnable() As [String]
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal value As [String])
                myHebrewEnable = value
            End Set
        End Property

        ''' <summary>MarketArea設定</summary>
        Public Property MarketArea() As [String]
            Get
                Return myMarketArea
            End Get
            Set(ByVal value As [String])
                ' Any string is accepted here; the MarketArea_ constants are not enforced, so a
                ' value such as "japan" is stored and later compares unequal to MarketArea_Japan.
                myMarketArea = value
            End Set
        End Property

        ''' <summary>FaxMarketArea設定</summary>
        Public Property FaxMarketArea() As [String]
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal value As [String])
                ' The FaxMarketArea_ constants are not checked here either; a value outside that
                ' set is stored and serialized as given.
                myFaxMarketArea = value
            End Set
        End Property

        ''' <summary>FLS設定</summary>
        Public Property Fls() As [String]
            Get
                Return myFls
            End Get
            Set(ByVal value As [String])
                ' The Fls_ constants ("Fls1" to "Fls6") are likewise not enforced by this setter.
                myFls = value
            End Set
        End Property

        ''' <summary>8Kタイプ</summary>
        Public Property Type8K() As [String]
            Get
                Return myType8K
            End Get
            Set(ByVal value As [String])
                myType8K = value
            End Set
        End Property

        ''' <summary>16Kタイプ</summary>
        Public Property Type16K() As [String]
            Get
                Return myType16K
            End Get
            Set(ByVal value As [String])
                myType16K = value
            End Set
        End Property

        ''' <summary>システムコントローラのリスト</summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                ' Replaces the whole collection reference; the previous collection is no longer
                ' held by this object.
                myVersionList = value
            End Set
        End Property

        ''' <summary>デバイスID</summary>
        Public Property DeviceID() As [String]
            Get
                Return myDeviceID
            End Get
            Set(ByVal value As [String])
                myDeviceID = value
            End Set
        End Property

        ''' <summary>
        ''' Every one of the eighteen fields is carried over. Strings are assigned directly, which
        ''' is enough because .NET strings are immutable. The contact, time and version objects go
        ''' through their own Copy methods. If any of those four is Nothing on this object, the call
        ''' throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            ' The new object's defaults, including "OT" for the fax market area, are all
            ' overwritten below, so the copy keeps the source's values rather than the defaults.
            Dim obj As New CDeviceGeneralInfo()
            With obj
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                ' This is CGeneralContact.Copy shown later in this file, which returns a new
                ' contact holding the same ten strings.
                .GeneralContact = GeneralContact.Copy
                .UserContanct = UserContanct.Copy()
                .Time = Time.Copy
                .GreekEnable = GreekEnable
                .HebrewEnable = HebrewEnable
                .MarketArea = MarketArea
                .FaxMarketArea = FaxMarketArea
                .Fls = Fls
                .Type8K = Type8K
                .Type16K = Type16K
                .VersionList = VersionList.Copy
                .DeviceID = DeviceID
            End With
            Return obj
        End Function

        ''' <summary>
        ''' This compares all eighteen fields in declaration order and returns False at the first
        ''' difference, so later fields are not read after a mismatch. objInfo must not be Nothing,
        ''' because its members are read directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                ' String.Equals(String) is ordinal and case-sensitive, so "Acme" and "ACME" are
                ' unequal, and trailing spaces also make values differ.
                If Company.Equals(.Company) = False Then
                    Return False
                End If
                If Oem.Equals(.Oem) = False Then
                    Return False
                End If
                If ProductName.Equals(.ProductName) = False Then
                    Return False
                End If
                If ProductID.Equals(.ProductID) = False Then
                    Return False
                End If
                If SerialNumber.Equals(.SerialNumber) = False Then
                    Return False
                End If
                If ExternalIfMode.Equals(.ExternalIfMode) = False Then
                    Return False
                End If
                ' This is CGeneralContact.Equals from this file; if objInfo's contact is Nothing,
                ' that method throws NullReferenceException rather than returning False.
                If GeneralContact.Equals(.GeneralContact) = False Then
                    Return False
                End If
                ' The user contact, time and version list are compared by their own Equals
                ' methods, so their rules decide these three results.
                If UserContanct.Equals(.UserContanct) = False Then
                    Return False
                End If
                If Time.Equals(.Time) = False Then
                    Return False
                End If
                If GreekEnable.Equals(.GreekEnable) = False Then
                    Return False
                End If
                If HebrewEnable.Equals(.HebrewEnable) = False Then
                    Return False
                End If
                If MarketArea.Equals(.MarketArea) = False Then
                    Return False
                End If
                ' A fresh instance holds "OT" here, so it equals another fresh instance but not
                ' one loaded with an empty fax market area.
                If FaxMarketArea.Equals(.FaxMarketArea) = False Then
                    Return False
                End If
                If Fls.Equals(.Fls) = False Then
                    Return False
                End If
                If Type8K.Equals(.Type8K) = False Then
                    Return False
                End If
                If Type16K.Equals(.Type16K) = False Then
                    Return False
                End If
                If VersionList.Equals(.VersionList) = False Then
                    Return False
                End If
                If DeviceID.Equals(.DeviceID) = False Then
                    Return False
                End If
            End With
            ' This is reached only when all eighteen checks found a match.
            Return True
        End Function

    End Class


    ''' <summary>
    ''' 情報(一般)コンタクト
    ''' </summary>
    <System.Xml.Serialization.XmlType("GeneralContact")> _
    Public Class CGeneralContact
        ''' <summary>
        ''' The XmlType attribute names this type GeneralContact in XML. All ten fields are strings
        ''' that start as "", so Copy and Equals need no null checks on a fresh instance.
        ''' </summary>
        Private mySiteName As String = ""           'サイト名
        Private myInfo As String = ""               '照会
        Private myProductHelpUrl As String = ""     '製品ヘルプURL
        Private myCorpUrl As String = ""            '企業URL
        Private mySupplyInfo As String = ""         'サプライ情報
        Private myPhoneNumber As String = ""        '電話番号
        Private myEmailAddress As String = ""       '電子メールアドレス
        Private myUtilityLink As String = ""        'ユーティリティーソフトHomePageへのLink
        Private myOnlineHelpUrl As String = ""      'オンラインヘルプURL
        Private myDriverUrl As String = ""          'ドライバーUrlアドレス

        ''' <summary>サイト名</summary>
        Public Property SiteName() As [String]
            Get
                ' Returns the stored reference; because strings are immutable, callers cannot
                ' change this object through it.
                Return mySiteName
            End Get
            Set(ByVal value As [String])
                mySiteName = value
            End Set
        End Property

        ''' <summary>照会</summary>
        Public Property Info() As [String]
            Get
                Return myInfo
            End Get
            Set(ByVal value As [String])
                myInfo = value
            End Set
        End Property

        ''' <summary>製品ヘルプURL</summary>
        Public Property ProductHelpUrl() As [String]
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal value As [String])
                myProductHelpUrl = value
            End Set
        End Property

        ''' <summary>企業URL</summary>
        Public Property CorpUrl() As [String]
            Get
                Return myCorpUrl
            End Get
            Set(ByVal value As [String])
                myCorpUrl = value
            End Set
        End Property

        ''' <summary>サプライ情報</summary>
        Public Property SupplyInfo() As [String]
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal value As [String])
                mySupplyInfo = value
            End Set
        End Property

        ''' <summary>電話番号</summary>
        Public Property PhoneNumber() As [String]
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal value As [String])
                myPhoneNumber = value
            End Set
        End Property

        ''' <summary>電子メールアドレス</summary>
        Public Property EmailAddress() As [String]
            Get
                Return myEmailAddress
            End Get
            Set(ByVal value As [String])
                myEmailAddress = value
            End Set
        End Property

        ''' <summary>ユーティリティーソフトHomePageへのLink</summary>
        Public Property UtilityLink() As [String]
            Get
                Return myUtilityLink
            End Get
            Set(ByVal value As [String])
                myUtilityLink = value
            End Set
        End Property

        ''' <summary>オンラインヘルプURL</summary>
        Public Property OnlineHelpUrl() As [String]
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal value As [String])
                myOnlineHelpUrl = value
            End Set
        End Property

        ''' <summary>ドライバーUrlアドレス</summary>
        Public Property DriverUrl() As [String]
            Get
                Return myDriverUrl
            End Get
            Set(ByVal value As [String])
                myDriverUrl = value
            End Set
        End Property

        ''' <summary>
        ''' All fields are strings, so assigning them directly yields a copy that shares no mutable
        ''' state with the source.
        ''' </summary>
        Public Function Copy() As CGeneralContact
            Dim obj As New CGeneralContact()
            With obj
                .SiteName = SiteName
                .Info = Info
                .ProductHelpUrl = ProductHelpUrl
                .CorpUrl = CorpUrl
                .SupplyInfo = SupplyInfo
                .PhoneNumber = PhoneNumber
                .EmailAddress = EmailAddress
                .UtilityLink = UtilityLink
                .OnlineHelpUrl = OnlineHelpUrl
                .DriverUrl = DriverUrl
            End With
            Return obj
        End Function

        ''' <summary>
        ''' This checks the ten strings in declaration order with ordinal, case-sensitive
        ''' String.Equals and stops at the first difference. For example, SiteName "Main" against
        ''' "main" returns False before Info is read. objInfo must not be Nothing, and a Nothing
        ''' field on this object throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If SiteName.Equals(.SiteName) = False Then
                    Return False
                End If
                If Info.Equals(.Info) = False Then
                    Return False
                End If
                If ProductHelpUrl.Equals(.ProductHelpUrl) = False Then
                    Return False
                End If
                If CorpUrl.Equals(.CorpUrl) = False Then
                    Return False
                End If
                If SupplyInfo.Equals(.SupplyInfo) = False Then
                    Return False
                End If
                If PhoneNumber.Equals(.PhoneNumber) = False Then
                    Return False
                End If
                If EmailAddress.Equals(.EmailAddress) = False Then
                    Return False
                End If
                If UtilityLink.Equals(.UtilityLink) = False Then
                    Return False
                End If
                If OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then
                    Return False
                End If
                If DriverUrl.Equals(.DriverUrl) = False Then
                    Return False
                End If
            End With
            ' This is reached only when all ten strings matched exactly.
            Return True
        End Function

    End Class


    ''' <summary>
    ''' 装着オプション
    ''' </summary>
    <System.Xml.Serialization.XmlType("Option")> _
    Public Class CLoadingOption
        ''' <summary>
        ''' The six hardware objects are created eagerly, because Copy and Equals call their methods
        ''' directly. The string fields start as "", and the Com_On and Com_Off constants below are
        ''' not checked by any setter.
        ''' </summary>
        Private myHdd As New CHdd                                              'オプションHDD
        Private myMemory As New CMemory                                        '主記憶容量
        Private myDuplex As New CDuplex                                        '片面／両面
        Private myAdf As New CAdf                                              '原稿送り装置
        Private myInputUnit As New CInputUnit                                  '給紙ユニット   
        Private myOutputUnit As New COutputUnit                                '排紙        
        ''' <summary>
        ''' The option strings from here down are stored as given, so their meaning and allowed
        ''' values are decided by whoever fills them.
        ''' </summary>
        Private myKmrds As String = ""                                         'KMRDS
        Private myExternalTrackManagementDevice As String = ""                 '外部認証装置   
        Private myKeyCounter As String = ""                                    'キーカウンター 
        Private myCardAuthenticationDevice As String = ""                      'カード認証端末 
        Private myBiometricAuthenticationDevice As String = ""                 '生体認証装置   
        Private myLoadableDevice As String = ""                                'ローダブル認証装置
        Private myEnableCardType As New CEnableCardType()                      '利用可能なカード種別
        Private myBiometricAuthDeviceType As String = ""                       '生体認証デバイスタイプ

        ''' <summary>On</summary>
        Public Const Com_On As String = "On"
        ''' <summary>Off</summary>
        Public Const Com_Off As String = "Off"

        ''' <summary>
        ''' The Set blocks in this class leave out the parameter list and use Visual Basic's
        ''' implicit value parameter, which behaves the same as the explicit ByVal form used in the
        ''' classes above.
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set
                myHdd = value
            End Set
        End Property
        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set
                myMemory = value
            End Set
        End Property
        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set
                myDuplex = value
            End Set
        End Property
        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set
                myAdf = value
            End Set
        End Property
        ''' <summary>
        ''' This attribute, and the one on OutputUnit below, give these properties the XML element
        ''' names Input and Output. Renaming the properties does not change the XML, but changing
        ''' ElementName does.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                Return myInputUnit
            End Get
            Set
                myInputUnit = value
            End Set
        End Property
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set
                myOutputUnit = value
            End Set
        End Property
        Public Property Kmrds() As [String]
            Get
                Return myKmrds
            End Get
            Set
                myKmrds = value
            End Set
        End Property
        Public Property ExternalTrackManagementDevice() As [String]
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set
                myExternalTrackManagementDevice = value
            End Set
        End Property
        Public Property KeyCounter() As [String]
            Get
                Return myKeyCounter
            End Get
            Set
                myKeyCounter = value
            End Set
        End Property
        Public Property CardAuthenticationDevice() As [String]
            Get
                Return myCardAuthenticationDevice
            End Get
            Set
                myCardAuthenticationDevice = value
            End Set
        End Property
        Public Property BiometricAuthenticationDevice() As [String]
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set
                myBiometricAuthenticationDevice = value
            End Set
        End Property
        Public Property LoadableDevice() As [String]
            Get
                Return myLoadableDevice
            End Get
            Set
                myLoadableDevice = value
            End Set
        End Property
        ''' <summary>
        ''' ElementName here matches the property name, so renaming the property would not change
        ''' the XML element.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set
                myEnableCardType = value
            End Set
        End Property

        ''' <summary> 生体認証デバイスタイプ </summary>
        Public Property BiometricAuthDeviceType() As [String]
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set
                myBiometricAuthDeviceType = value
            End Set
        End Property
        ''' <summary>
        ''' All fourteen fields are carried over. The six hardware objects and the card-type object
        ''' go through their own Copy methods, and the strings are assigned directly. A Nothing
        ''' nested object on this instance makes the call throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim obj As New CLoadingOption()
            With obj
                .Hdd = Hdd.Copy
                .Memory = Memory.Copy
                .Duplex = Duplex.Copy
                .Adf = Adf.Copy
                .InputUnit = InputUnit.Copy
                .OutputUnit = OutputUnit.Copy
                .Kmrds = Kmrds
                .ExternalTrackManagementDevice = ExternalTrackManagementDevice
                .KeyCounter = KeyCounter
                .CardAuthenticationDevice = CardAuthenticationDevice
                .BiometricAuthenticationDevice = BiometricAuthenticationDevice
                .LoadableDevice = LoadableDevice
                .EnableCardType = EnableCardType.Copy
                .BiometricAuthDeviceType = BiometricAuthDeviceType
            End With
            Return obj
        End Function
        ''' <summary>
        ''' This compares hardware objects first, then the authentication strings, the card types
        ''' and the biometric device type, and returns False at the first difference. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As [Boolean]
            With objInfo
                If Hdd.Equals(.Hdd) = False Then
                    Return False
                End If
                If Memory.Equals(.Memory) = False Then
                    Return False
                End If
                If Duplex.Equals(.Duplex) = False Then
                    Return False
                End If
                If Adf.Equals(.Adf) = False Then
                    Return False
                End If
                If InputUnit.Equals(.InputUnit) = False Then
                    Return False
                End If
                If OutputUnit.Equals(.OutputUnit) = False Then
                    Return False
                End If
                ' String comparisons in this method are ordinal and case-sensitive, so Com_On "On"
                ' and "on" count as different settings.
                If Kmrds.Equals(.Kmrds) = False Then
                    Return False
                End If
                If ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then
                    Return False
                End If
                If KeyCounter.Equals(.KeyCounter) = False Then
                    Return False
                End If
                If CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then
                    Return False
                End If
                If BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then
                    Return False
                End If
                If LoadableDevice.Equals(.LoadableDevice) = False Then
                    Return False
                End If
                ' The card-type result depends on CEnableCardType's own Equals.
                If EnableCardType.Equals(.EnableCardType) = False Then
                    Return False
                End If
                If BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
                    Return False
                End If
            End With
            ' This is reached only when all fourteen checks matched.
            Return True
        End Function
    End Class


End Namespace
