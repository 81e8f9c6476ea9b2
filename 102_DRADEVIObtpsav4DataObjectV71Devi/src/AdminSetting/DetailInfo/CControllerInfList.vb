' Defines the serializable data objects for a device's administrative detail information: the
' controller lists, general device information, contact details, installed options, and the copy
' sensor. Each class keeps private fields that already hold empty strings or new child objects
' when it is constructed, and exposes them through plain get/set properties that XmlSerializer
' reads and writes. Copy builds a fresh instance. It assigns each string and calls the child
' object's own Copy for each nested field, so how deep a copy goes is decided one level down.
' Equals walks the same fields in declaration order and returns False at the first mismatch. Both
' methods dereference every field, so every property must be non-Nothing when either runs.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    ''' <summary>
    '''  System区のコントローラーの一覧情報
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV71.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        ''' <summary>
        ''' All three collections are created with the instance, so a freshly constructed or
        ''' deserialized object never exposes Nothing here unless a caller assigns it; Copy and
        ''' Equals depend on that because they call straight into each list.
        ''' </summary>
        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection

        ''' <summary>
        ''' Controller情報のリスト
        ''' </summary>
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                ' Returns the live collection rather than a copy, so a caller that adds to or
                ' removes from it changes this object directly.
                Return myControllerDetailList
            End Get
            Set(ByVal Value As CControllerDetailCollection)
                ' Stores the caller's reference as given, with no copy, so the same collection can
                ' end up shared between two owners until Copy is used.
                myControllerDetailList = Value
            End Set
        End Property

        ''' <summary>
        ''' レポートの印刷情報のリスト
        ''' </summary>
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal Value As CReportPrintCollection)
                myReportPrintList = Value
            End Set
        End Property

        ''' <summary>
        ''' PDL情報のリスト
        ''' </summary>
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal Value As CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        Public Function Copy() As CControllerInfList
            'コピーインスタンス
            Dim wkControllerInfList As New CControllerInfList

            ' Each list is duplicated through its collection's own Copy, and the result is
            ' assigned through the property setter, so the new instance never holds this
            ' instance's collection references.
            wkControllerInfList.ControllerDetailList = Me.ControllerDetailList.Copy()
            wkControllerInfList.ReportPrintList = Me.ReportPrintList.Copy()
            wkControllerInfList.PdlInfoList = Me.PdlInfoList.Copy()

            ' The returned object was built by the constructor and then had all three lists
            ' replaced, so none of the empty default collections survive in it.
            Return wkControllerInfList
        End Function

        ''' <summary>
        ''' Compares the three lists in the order controller details, report print, then PDL info.
        ''' The method stops at the first list that reports a difference. objInfo must not be
        ''' Nothing, because the With block reads its properties directly. Whether two lists count
        ''' as equal is left entirely to each collection type's Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            With objInfo
                If Me.ControllerDetailList.Equals(.ControllerDetailList) = False Then
                    Return False
                End If

                If Me.ReportPrintList.Equals(.ReportPrintList) = False Then
                    Return False
                End If

                If Me.PdlInfoList.Equals(.PdlInfoList) = False Then
                    Return False
                End If
            End With

            ' This point is reached only when all three collection comparisons reported True.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Deviceの一般情報
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV71.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' Every string field starts as "" instead of Nothing, so Equals can call .Equals on Me's
        ''' value without a null check on an untouched instance.
        ''' </summary>
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""
        Private myExternalIfMode As String = ""
        ''' <summary>
        ''' The three nested objects are created eagerly for the same reason: Copy calls their Copy
        ''' and Equals calls their Equals with no guard.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New Common.CCommonTime
        Private myGreekEnable As String = ""
        Private myHebrewEnable As String = ""
        Private myMarketArea As String = ""
        Private myMarketArea2 As String = ""
        Private myFaxMarketArea As String = ""
        Private myFls As String = ""
        Private myType8K As String = ""
        Private myType16K As String = ""
        ''' <summary>
        ''' The version list is a collection object like the nested classes above, so Copy and
        ''' Equals delegate to its own methods rather than comparing references.
        ''' </summary>
        Private myVersionList As New CVersionCollection
        Private myDeviceID As String = ""
        Private myKernelVersion As String = ""

        ''' <summary>
        ''' These constants name the values expected in MarketArea. The property itself is a plain
        ''' String, and nothing in this class checks assigned values against these constants.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"
        ''' <summary>
        ''' MarketArea2 shares the first three values with MarketArea and adds Others1 to Others5.
        ''' The two properties are stored and compared independently.
        ''' </summary>
        Public Const MarketArea2_Japan As String = "Japan"
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"
        ''' <summary>
        ''' Candidate values for Fls, kept as named constants so callers compare against one
        ''' spelling; the setter accepts any string.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"
        ''' <summary>
        ''' Two-letter codes for FaxMarketArea. String comparison in Equals is case-sensitive, so a
        ''' stored "jp" would not match FaxMarketArea_JP.
        ''' </summary>
        Public Const FaxMarketArea_JP As String = "JP"
        Public Const FaxMarketArea_AU As String = "AU"
        Public Const FaxMarketArea_NZ As String = "NZ"
        Public Const FaxMarketArea_EU As String = "EU"
        Public Const FaxMarketArea_DE As String = "DE"
        Public Const FaxMarketArea_GB As String = "GB"
        Public Const FaxMarketArea_FR As String = "FR"
        Public Const FaxMarketArea_CH As String = "CH"
        Public Const FaxMarketArea_NL As String = "NL"
        Public Const FaxMarketArea_BE As String = "BE"
        Public Const FaxMarketArea_BR As String = "BR"
        Public Const FaxMarketArea_AT As String = "AT"
        Public Const FaxMarketArea_NO As String = "NO"
        Public Const FaxMarketArea_SE As String = "SE"
        Public Const FaxMarketArea_FI As String = "FI"
        Public Const FaxMarketArea_IE As String = "IE"
        Public Const FaxMarketArea_DK As String = "DK"
        Public Const FaxMarketArea_IT As String = "IT"
        Public Const FaxMarketArea_ES As String = "ES"
        Public Const FaxMarketArea_PT As String = "PT"
        Public Const FaxMarketArea_PL As String = "PL"
        Public Const FaxMarketArea_ZA As String = "ZA"
        Public Const FaxMarketArea_TW As String = "TW"
        Public Const FaxMarketArea_SA As String = "SA"
        Public Const FaxMarketArea_CN As String = "CN"
        Public Const FaxMarketArea_MY As String = "MY"
        Public Const FaxMarketArea_SG As String = "SG"
        Public Const FaxMarketArea_KR As String = "KR"
        Public Const FaxMarketArea_US As String = "US"
        Public Const FaxMarketArea_CA As String = "CA"
        Public Const FaxMarketArea_AR As String = "AR"
        Public Const FaxMarketArea_HK As String = "HK"
        Public Const FaxMarketArea_OT As String = "OT"
        Public Const FaxMarketArea_VN As String = "VN"
        Public Const FaxMarketArea_PH As String = "PH"
        Public Const FaxMarketArea_RU As String = "RU"
        ''' <summary>
        ''' The constant's value is "Mode1" even though its name ends in MODE1. A caller that
        ''' compares ExternalIfMode with ordinal String.Equals must use the value, because "MODE1"
        ''' would not match.
        ''' </summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"
        ''' <summary>
        ''' The only named value offered for KernelVersion. Like the other constants it is not
        ''' enforced by the property.
        ''' </summary>
        Public Const KernelVersion_SolrovikS As String = "Ver_4_2_8"

        ''' <summary>
        ''' 製造元
        ''' </summary>
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                ' The setter accepts any string, including Nothing. A Nothing stored here would
                ' make Equals throw when it calls Me.Company.Equals, so callers keep these fields
                ' at least "".
                myCompany = Value
            End Set
        End Property

        ''' <summary>
        ''' 製造元
        ''' </summary>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property

        ''' <summary>
        ''' フルプロダクトネーム
        ''' </summary>
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property

        ''' <summary>
        ''' シリーズ名
        ''' </summary>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property

        ''' <summary>
        ''' シリアルナンバー
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' 外部IFモード
        ''' </summary>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
        End Property
        ''' <summary>
        ''' 汎用連絡先情報
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                ' Replacing the nested contact object shares the caller's instance; only Copy
                ' produces an independent contact object.
                myGeneralContact = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー連絡先情報
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                ' XmlElement renames the serialized element to UserContact, so the XML tag differs
                ' from the property spelling UserContanct; renaming the property keeps the XML
                ' shape only while this attribute stays.
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        ''' <summary>
        ''' 時間情報
        ''' </summary>
        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                ' Time holds a Common.CCommonTime reference; Copy and Equals below call that
                ' type's Copy and Equals instead of comparing references.
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' ギリシア語の有効設定
        ''' </summary>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' ヘブライ語の有効設定
        ''' </summary>
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' マーケットエリア
        ''' </summary>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property

        ''' <summary>
        ''' マーケットエリア2
        ''' </summary>
        Public Property MarketArea2() As String
            Get
                Return myMarketArea2
            End Get
            Set(ByVal Value As String)
                myMarketArea2 = Value
            End Set
        End Property

        ''' <summary>
        ''' FAXマーケットエリア
        ''' </summary>
        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
        End Property


        ''' <summary>
        ''' FLS
        ''' </summary>
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property

        ''' <summary>
        ''' 8K
        ''' </summary>
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property

        ''' <summary>
        ''' 16K
        ''' </summary>
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property

        ''' <summary>
        ''' バージョンリスト
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                ' Assigning a new version collection replaces the whole list reference; edits to
                ' the old list no longer affect this object.
                myVersionList = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceID
        ''' </summary>
        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal Value As String)
                myDeviceID = Value
            End Set
        End Property

        ''' <summary>
        ''' KernelVersion
        ''' </summary>
        Public Property KernelVersion() As String
            Get
                Return myKernelVersion
            End Get
            Set(ByVal Value As String)
                myKernelVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        Public Function Copy() As CDeviceGeneralInfo
            'コピーインスタンス
            Dim wkDeviceGeneralInfo As New CDeviceGeneralInfo

            ' Strings are immutable in .NET, so assigning the same reference here behaves as a
            ' copy: later assignments on either object never show in the other.
            wkDeviceGeneralInfo.Company = Me.Company
            wkDeviceGeneralInfo.Oem = Me.Oem
            wkDeviceGeneralInfo.ProductName = Me.ProductName
            wkDeviceGeneralInfo.ProductID = Me.ProductID
            wkDeviceGeneralInfo.SerialNumber = Me.SerialNumber
            wkDeviceGeneralInfo.ExternalIfMode = Me.ExternalIfMode
            ' The three nested objects and the version list go through their own Copy methods. The
            ' rest of the fields are immutable strings, so all twenty fields of the new instance
            ' are set from this one.
            wkDeviceGeneralInfo.GeneralContact = Me.GeneralContact.Copy()
            wkDeviceGeneralInfo.UserContanct = Me.UserContanct.Copy()
            wkDeviceGeneralInfo.Time = Me.Time.Copy()
            wkDeviceGeneralInfo.GreekEnable = Me.GreekEnable
            wkDeviceGeneralInfo.HebrewEnable = Me.HebrewEnable
            wkDeviceGeneralInfo.MarketArea = Me.MarketArea
            wkDeviceGeneralInfo.MarketArea2 = Me.MarketArea2
            wkDeviceGeneralInfo.FaxMarketArea = Me.FaxMarketArea
            wkDeviceGeneralInfo.Fls = Me.Fls
            wkDeviceGeneralInfo.Type8K = Me.Type8K
            wkDeviceGeneralInfo.Type16K = Me.Type16K
            wkDeviceGeneralInfo.VersionList = Me.VersionList.Copy()
            wkDeviceGeneralInfo.DeviceID = Me.DeviceID
            wkDeviceGeneralInfo.KernelVersion = Me.KernelVersion

            ' The result has all twenty fields set, so no constructor default is left behind
            ' unless this instance also held it.
            Return wkDeviceGeneralInfo
        End Function

        ''' <summary>
        ''' Runs twenty checks in field declaration order and returns False at the first difference.
        ''' For example, two objects that differ only in KernelVersion pass the first nineteen
        ''' checks and fail on the last. objInfo must not be Nothing, since every check reads one of
        ''' its properties.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "Japan" against "japan" returns
                ' False here. A Nothing on the objInfo side gives False, but a Nothing on Me's
                ' side throws.
                If Me.Company.Equals(.Company) = False Then
                    Return False
                End If

                If Me.Oem.Equals(.Oem) = False Then
                    Return False
                End If

                If Me.ProductName.Equals(.ProductName) = False Then
                    Return False
                End If

                If Me.ProductID.Equals(.ProductID) = False Then
                    Return False
                End If

                If Me.SerialNumber.Equals(.SerialNumber) = False Then
                    Return False
                End If

                If Me.ExternalIfMode.Equals(.ExternalIfMode) = False Then
                    Return False
                End If

                ' Nested objects are compared by their own typed Equals, so the result depends on
                ' how CGeneralContact, CUserContanct and CCommonTime define equality, not on
                ' reference identity.
                If Me.GeneralContact.Equals(.GeneralContact) = False Then
                    Return False
                End If

                If Me.UserContanct.Equals(.UserContanct) = False Then
                    Return False
                End If

                If Me.Time.Equals(.Time) = False Then
                    Return False
                End If

                If Me.GreekEnable.Equals(.GreekEnable) = False Then
                    Return False
                End If

                If Me.HebrewEnable.Equals(.HebrewEnable) = False Then
                    Return False
                End If

                If Me.MarketArea.Equals(.MarketArea) = False Then
                    Return False
                End If

                If Me.MarketArea2.Equals(.MarketArea2) = False Then
                    Return False
                End If

                If Me.FaxMarketArea.Equals(.FaxMarketArea) = False Then
                    Return False
                End If

                If Me.Fls.Equals(.Fls) = False Then
                    Return False
                End If

                If Me.Type8K.Equals(.Type8K) = False Then
                    Return False
                End If

                If Me.Type16K.Equals(.Type16K) = False Then
                    Return False
                End If

                ' The version list comparison is delegated to CVersionCollection.Equals, which
                ' decides whether order and count matter.
                If Me.VersionList.Equals(.VersionList) = False Then
                    Return False
                End If

                If Me.DeviceID.Equals(.DeviceID) = False Then
                    Return False
                End If

                If Me.KernelVersion.Equals(.KernelVersion) = False Then
                    Return False
                End If
            End With

            ' Reached only after every one of the twenty comparisons above succeeded.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 汎用連絡先情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        ''' <summary>
        ''' Ten contact fields, all starting as "" so Copy and Equals can run on a fresh instance
        ''' without null checks.
        ''' </summary>
        Private mySiteName As String = ""
        Private myInfo As String = ""
        Private myProductHelpUrl As String = ""
        Private myCorpUrl As String = ""
        Private mySupplyInfo As String = ""
        Private myPhoneNumber As String = ""
        Private myEmailAddress As String = ""
        Private myUtilityLink As String = ""
        Private myOnlineHelpUrl As String = ""
        Private myDriverUrl As String = ""

        ''' <summary>
        ''' サイト名称
        ''' </summary>
        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal Value As String)
                ' Stores whatever string is given. Callers that set Nothing must restore a string
                ' before calling Equals on this instance.
                mySiteName = Value
            End Set
        End Property

        ''' <summary>
        ''' インフォメーション
        ''' </summary>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' プロダクトヘルプURL
        ''' </summary>
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' コーポレートURL
        ''' </summary>
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' サプライ情報
        ''' </summary>
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 電話番号
        ''' </summary>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' 電子メールアドレス
        ''' </summary>
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーティリティーリンク
        ''' </summary>
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property

        ''' <summary>
        ''' オンラインヘルプURL
        ''' </summary>
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' ドライバURL
        ''' </summary>
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        Public Function Copy() As CGeneralContact
            'コピーインスタンス
            Dim wkGeneralContact As New CGeneralContact

            ' All ten fields are strings, so plain assignment is a full copy; no nested Copy calls
            ' are needed in this class.
            wkGeneralContact.SiteName = Me.SiteName
            wkGeneralContact.Info = Me.Info
            wkGeneralContact.ProductHelpUrl = Me.ProductHelpUrl
            wkGeneralContact.CorpUrl = Me.CorpUrl
            wkGeneralContact.SupplyInfo = Me.SupplyInfo
            wkGeneralContact.PhoneNumber = Me.PhoneNumber
            wkGeneralContact.EmailAddress = Me.EmailAddress
            wkGeneralContact.UtilityLink = Me.UtilityLink
            wkGeneralContact.OnlineHelpUrl = Me.OnlineHelpUrl
            wkGeneralContact.DriverUrl = Me.DriverUrl

            ' The returned contact shares no mutable state with this one, because every field it
            ' holds is an immutable string.
            Return wkGeneralContact
        End Function

        ''' <summary>
        ''' Compares the ten strings in declaration order with case-sensitive ordinal equality; for
        ''' example "Support" and "support" in SiteName stop the method at the first check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If Me.SiteName.Equals(.SiteName) = False Then
                    Return False
                End If

                If Me.Info.Equals(.Info) = False Then
                    Return False
                End If

                If Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False Then
                    Return False
                End If

                If Me.CorpUrl.Equals(.CorpUrl) = False Then
                    Return False
                End If

                If Me.SupplyInfo.Equals(.SupplyInfo) = False Then
                    Return False
                End If

                If Me.PhoneNumber.Equals(.PhoneNumber) = False Then
                    Return False
                End If

                If Me.EmailAddress.Equals(.EmailAddress) = False Then
                    Return False
                End If

                If Me.UtilityLink.Equals(.UtilityLink) = False Then
                    Return False
                End If

                If Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then
                    Return False
                End If

                If Me.DriverUrl.Equals(.DriverUrl) = False Then
                    Return False
                End If
            End With

            ' Reached only when all ten strings matched exactly.
            Return True
        End Function
    End Class


    ''' <summary>
    ''' オプション情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' On/Off string values that callers can use for the string-typed option flags below; the
        ''' properties do not restrict their values to these two.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        ''' <summary>
        ''' Seven option groups are held as objects and created with the instance. Copy and Equals
        ''' delegate to each of them, and IsSupportHddFunction reads myHdd and mySsd directly.
        ''' </summary>
        Private myHdd As New CHdd
        Private mySsd As New CSsd
        Private myMemory As New CMemory
        Private myDuplex As New CDuplex
        Private myAdf As New CAdf
        Private myInputUnit As New CInputUnit
        Private myOutputUnit As New COutputUnit
        ''' <summary>
        ''' The remaining flags are plain strings that start as "". Equals compares them
        ''' case-sensitively, so "On" and "on" count as different.
        ''' </summary>
        Private myKmrds As String = ""
        Private myExternalTrackManagementDevice As String = ""
        Private myKeyCounter As String = ""
        Private myCardAuthenticationDevice As String = ""
        Private myBiometricAuthenticationDevice As String = ""
        Private myLoadableDevice As String = ""
        Private myEnableCardType As New CEnableCardType
        Private myBiometricAuthDeviceType As String = ""

        ''' <summary>
        ''' HDD
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As CHdd)
                myHdd = Value
            End Set
        End Property

        ''' <summary>
        ''' SSD
        ''' </summary>
        Public Property Ssd() As CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal Value As CSsd)
                mySsd = Value
            End Set
        End Property

        ''' <summary>
        ''' Memory
        ''' </summary>
        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As CMemory)
                myMemory = Value
            End Set
        End Property

        ''' <summary>
        ''' Duplex
        ''' </summary>
        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As CDuplex)
                myDuplex = Value
            End Set
        End Property


        ''' <summary>
        ''' Adf
        ''' </summary>
        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As CAdf)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Input
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                ' XmlElement changes the serialized name to Input, so the XML tag does not follow
                ' the InputUnit property name.
                Return myInputUnit
            End Get
            Set(ByVal Value As CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Output
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                ' Serialized as Output for the same reason; changing the attribute would change
                ' the XML that readers of this object expect.
                Return myOutputUnit
            End Get
            Set(ByVal Value As COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' KMRDS
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        ''' <summary>
        ''' ExternalTrackManagementDevice
        ''' </summary>
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' KeyCounter
        ''' </summary>
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' CardAuthenticationDevice
        ''' </summary>
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' BiometricAuthenticationDevice
        ''' </summary>
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' LoadableDevice
        ''' </summary>
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' EnableCardType
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                ' The explicit element name matches the property name, so the XML stays the same
                ' while the property keeps this name.
                Return myEnableCardType
            End Get
            Set(ByVal Value As CEnableCardType)
                myEnableCardType = Value
            End Set
        End Property

        ''' <summary>
        ''' 生体認証デバイス種別
        ''' </summary>
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        Public Function Copy() As CLoadingOption
            'コピーインスタンス
            Dim wkLoadingOption As New CLoadingOption

            ' The seven option objects and EnableCardType are duplicated through their own Copy,
            ' and the seven strings are assigned directly. That covers all fifteen fields.
            wkLoadingOption.Hdd = Me.Hdd.Copy()
            wkLoadingOption.Ssd = Me.Ssd.Copy()
            wkLoadingOption.Memory = Me.Memory.Copy()
            wkLoadingOption.Duplex = Me.Duplex.Copy()
            wkLoadingOption.Adf = Me.Adf.Copy()
            wkLoadingOption.InputUnit = Me.InputUnit.Copy()
            wkLoadingOption.OutputUnit = Me.OutputUnit.Copy()
            wkLoadingOption.Kmrds = Me.Kmrds
            wkLoadingOption.ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
            wkLoadingOption.KeyCounter = Me.KeyCounter
            wkLoadingOption.CardAuthenticationDevice = Me.CardAuthenticationDevice
            wkLoadingOption.BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
            wkLoadingOption.LoadableDevice = Me.LoadableDevice
            wkLoadingOption.EnableCardType = Me.EnableCardType.Copy()
            wkLoadingOption.BiometricAuthDeviceType = Me.BiometricAuthDeviceType

            ' Every field of the returned object came from this instance, so none of the
            ' constructor's default child objects remain.
            Return wkLoadingOption
        End Function

        ''' <summary>
        ''' Fifteen checks in declaration order: the seven option objects first, then the string
        ''' flags and EnableCardType. The first mismatch returns False. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                If Me.Hdd.Equals(.Hdd) = False Then
                    Return False
                End If

                If Me.Ssd.Equals(.Ssd) = False Then
                    Return False
                End If

                If Me.Memory.Equals(.Memory) = False Then
                    Return False
                End If

                If Me.Duplex.Equals(.Duplex) = False Then
                    Return False
                End If

                If Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If

                If Me.InputUnit.Equals(.InputUnit) = False Then
                    Return False
                End If

                If Me.OutputUnit.Equals(.OutputUnit) = False Then
                    Return False
                End If

                If Me.Kmrds.Equals(.Kmrds) = False Then
                    Return False
                End If

                If Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then
                    Return False
                End If

                If Me.KeyCounter.Equals(.KeyCounter) = False Then
                    Return False
                End If

                If Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then
                    Return False
                End If

                If Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then
                    Return False
                End If

                If Me.LoadableDevice.Equals(.LoadableDevice) = False Then
                    Return False
                End If

                ' EnableCardType is the only object-typed field compared after the string flags,
                ' so its Equals runs only when all earlier string checks passed.
                If Me.EnableCardType.Equals(.EnableCardType) = False Then
                    Return False
                End If

                If Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
                    Return False
                End If
            End With

            ' Reached only when all fifteen fields compared equal.
            Return True
        End Function

        ''' <summary>
        ''' HDDやSSDによるの機能が依存しているオプションの実装状態に則して、その機能がサポート対象かを返す
        ''' </summary>
        ''' <returns>
        ''' サポート対象 True
        ''' サポート対象外 False
        ''' </returns>
        Public Function IsSupportHddFunction() As Boolean

            ' Reads the private field directly, bypassing the property. An installed HDD is enough
            ' by itself, and the SSD is not examined in that case.
            If Me.myHdd.IsInstalled = True Then
                Return True
            End If

            ' Without an HDD, support depends on the SSD type being exactly Ssd1G. Any other value
            ' returned by GetSsdType makes the method fall through to False.
            If Me.mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If

            ' Reached when no HDD is installed and the SSD type is not Ssd1G, for example a device
            ' with neither drive.
            Return False
        End Function

    End Class

    ''' <summary>
    ''' コピーセンサー情報
    ''' </summary>
    Public Class CSensor
        ''' <summary>
        ''' The single value IsColor treats as color. It is also the default for myColorSpace, so a
        ''' new CSensor reports IsColor as True until ColorSpace is changed.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor" ' ColorSpaceが取りうる値の定数定義

        '色空間
        Private myColorSpace As String = COLORSPACE_COLOR

        ''' <summary>
        ''' 色空間
        ''' </summary>
        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns>インスタンスのコピー</returns>
        Public Function Copy() As CSensor
            ' Copy only needs the one string field, which is immutable, so the new sensor is fully
            ' independent of this one.
            Dim wkSensor As New CSensor

            wkSensor.ColorSpace = Me.ColorSpace
            Return wkSensor
        End Function

        Public Function Equals(ByVal objInfo As CSensor) As Boolean

            ' Case-sensitive ordinal comparison, so "FullColor" and "fullcolor" are unequal.
            ' Me.ColorSpace must not be Nothing here, and objInfo must not be Nothing either.
            If Me.ColorSpace.Equals(objInfo.ColorSpace) = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' 空間がカラーかどうかを判定する
        ''' </summary>
        ''' <remarks>True：カラー/ False：白黒orその他</remarks>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and "" are handled first, so the following Equals call is never made on
                ' Nothing and an unset color space counts as not color.
                If Me.myColorSpace Is Nothing OrElse Me.myColorSpace.Equals("") = True Then
                    Return False
                ElseIf Me.myColorSpace.Equals(COLORSPACE_COLOR) = True Then
                    ' Only an exact, case-sensitive match with COLORSPACE_COLOR gives True.
                    Return True
                Else
                    ' Any other non-empty value lands here, for example "Monochrome", or
                    ' "fullcolor" with a lowercase first letter.
                    Return False
                End If
            End Get
        End Property
    End Class

End Namespace
