' Defines data objects shaped for XML serialization. CDeviceGeneralInfo holds device identity,
' region and language strings with nested contact, time and version objects, and CGeneralContact
' holds contact strings. CLoadingOption holds nested hardware option objects and option strings,
' and CSensor holds a color-space string. Each class follows one pattern: the constructor sets
' every field to a default, Copy builds a new instance that takes strings directly and nested
' objects through their own Copy, and Equals compares fields one at a time, returning False at the
' first difference. CLoadingOption.IsSupportHddFunction and CSensor.IsColor derive a Boolean from
' the stored state.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo


Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' When serialized, this type belongs to the DataObjectV65.Device.AdminSetting.DetailInfo XML
    ''' namespace, the same namespace used by CControllerInfList.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV65.Device.AdminSetting.DetailInfo")> _
Public Class CDeviceGeneralInfo

#Region "Propertyに対応する変数宣言"

        ''' <summary>Company情報</summary>
        ''' <remarks></remarks>
        Private myCompany As String

        ''' <summary>Oem情報</summary>
        ''' <remarks></remarks>
        Private myOem As String

        ''' <summary>ProductName情報</summary>
        ''' <remarks></remarks>
        Private myProductName As String

        ''' <summary>ProductID情報</summary>
        ''' <remarks></remarks>
        Private myProductID As String

        ''' <summary>SerialNumber情報</summary>
        ''' <remarks></remarks>
        Private mySerialNumber As String

        ''' <summary>ExternalIfMode情報</summary>
        ''' <remarks></remarks>
        Private myExternalIfMode As String

        ''' <summary>GeneralContact情報</summary>
        ''' <remarks></remarks>
        Private myGeneralContact As CGeneralContact

        ''' <summary>UserContanct情報</summary>
        ''' <remarks></remarks>
        Private myUserContanct As CUserContanct

        ''' <summary>Time情報</summary>
        ''' <remarks></remarks>
        Private myTime As CCommonTime

        ''' <summary>GreekEnable情報</summary>
        ''' <remarks></remarks>
        Private myGreekEnable As String

        ''' <summary>HebrewEnable情報</summary>
        ''' <remarks></remarks>
        Private myHebrewEnable As String

        ''' <summary>Option情報</summary>
        ''' <remarks></remarks>
        Private myMarketArea As String

        ''' <summary>Option情報</summary>
        ''' <remarks></remarks>
        Private myMarketArea2 As String 

        ''' <summary>Fax出荷国コード情報</summary>
        ''' <remarks></remarks>
        Private myFaxMarketArea As String

        ''' <summary>
        ''' Fls_Fls1 to Fls_Fls6 below name values for this field, but the Fls setter does not check
        ''' against them, and the constructor starts the field at "".
        ''' </summary>
        Private myFls As String

        ''' <summary>媒体サイズ8K情報</summary>
        ''' <remarks></remarks>
        Private myType8K As String

        ''' <summary>媒体サイズ16K情報</summary>
        ''' <remarks></remarks>
        Private myType16K As String

        ''' <summary>Version情報</summary>
        ''' <remarks></remarks>
        Private myVersionList As CVersionCollection

        ''' <summary>FCTサーバで使用するデバイスID</summary>
        ''' <remarks></remarks>
        Private myDeviceID As String

#End Region

        '''<summary>Option定数</summary>
        Public Const MarketArea_Japan As String = "Japan"
        ''' <summary>
        ''' Equals compares MarketArea with String.Equals, which is ordinal and case-sensitive, so a
        ''' stored value must match these constants exactly; "europe" would not equal
        ''' MarketArea_Europe.
        ''' </summary>
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        '''<summary>Option定数2 (OA-3_NW4_1848)</summary>
        Public Const MarketArea2_Japan As String = "Japan"
        ''' <summary>
        ''' MarketArea2 reuses the strings "Japan", "NorthAmerica" and "Europe" from the MarketArea
        ''' constants and adds Others1 to Others5. A stored string alone therefore does not show
        ''' which list it came from, and the two properties are stored and compared separately.
        ''' </summary>
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"

        ''' <summary>FLS定数</summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>Fax出荷国コード定数</summary>
        Public Const FaxMarketArea_JP As String = "JP"
        ''' <summary>
        ''' These codes are plain strings, and the FaxMarketArea setter accepts any value, so
        ''' nothing limits the field to this list.
        ''' </summary>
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
        '''<summary>Option定数</summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"

#Region "Propertyの宣言"
        ''' <summary>
        ''' Company情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Company() As String
            Set(ByVal Value As String)
                ' Like every setter in this file, this stores the value as given with no
                ' validation. A Nothing here is passed on unchanged by Copy but makes Equals throw
                ' when it calls Company.Equals on Me's side.
                myCompany = Value
            End Set
            Get
                Return myCompany
            End Get
        End Property

        ''' <summary>
        ''' Oem情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Oem() As String
            Set(ByVal Value As String)
                myOem = Value
            End Set
            Get
                Return myOem
            End Get
        End Property

        ''' <summary>
        ''' ProductName情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductName() As String
            Set(ByVal Value As String)
                myProductName = Value
            End Set
            Get
                Return myProductName
            End Get
        End Property

        ''' <summary>
        ''' ProductID情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductID() As String
            Set(ByVal Value As String)
                myProductID = Value
            End Set
            Get
                Return myProductID
            End Get
        End Property

        ''' <summary>
        ''' SerialNumber情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SerialNumber() As String
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
            Get
                Return mySerialNumber
            End Get
        End Property

        ''' <summary>
        ''' ExternalIfMode情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExternalIfMode() As String
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
            Get
                Return myExternalIfMode
            End Get
        End Property


        ''' <summary>
        ''' GeneralContact情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GeneralContact() As CGeneralContact
            Set(ByVal Value As CGeneralContact)
                ' Stores the reference, so the caller and this object share one CGeneralContact
                ' until Copy is used. A Nothing here makes both Copy and Equals throw.
                myGeneralContact = Value
            End Set
            Get
                Return myGeneralContact
            End Get
        End Property

        ''' <summary>
        ''' UserContanct情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct

            Set(ByVal Value As CUserContanct)
                ' The XML element is named UserContact while the property keeps the spelling
                ' UserContanct. Renaming the property leaves the XML unchanged, but changing
                ' ElementName changes the element name that serialized documents must carry.
                myUserContanct = Value
            End Set
            Get
                Return myUserContanct
            End Get
        End Property

        ''' <summary>
        ''' Time情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Time() As CCommonTime
            Set(ByVal Value As CCommonTime)
                ' Time is a shared CCommonTime reference, like the other nested objects. Copy
                ' replaces it with Time.Copy() and Equals calls CCommonTime's own Equals, so it
                ' must not be Nothing.
                myTime = Value
            End Set
            Get
                Return myTime
            End Get
        End Property

        ''' <summary>
        ''' GreekEnable情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GreekEnable() As String
            Set(ByVal Value As String)
                ' The flag is held as a string, not a Boolean, so any text round-trips unchanged
                ' and Equals compares it character for character.
                myGreekEnable = Value
            End Set
            Get
                Return myGreekEnable
            End Get
        End Property

        ''' <summary>
        ''' HebrewEnablep情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HebrewEnable() As String
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
            Get
                Return myHebrewEnable
            End Get
        End Property

        ''' <summary>
        ''' MarketArea情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MarketArea() As String
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
            Get
                Return myMarketArea
            End Get
        End Property

        ''' <summary>
        ''' MarketArea2情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MarketArea2() As String
            Set(ByVal Value As String)
                myMarketArea2 = Value
            End Set
            Get
                Return myMarketArea2
            End Get
        End Property

        ''' <summary>
        ''' FaxMarketArea情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxMarketArea() As String
            Set(ByVal Value As String)
                ' No check ties this value to the FaxMarketArea_ constants, so an unknown code is
                ' stored and copied like any other.
                myFaxMarketArea = Value
            End Set
            Get
                Return myFaxMarketArea
            End Get
        End Property

        ''' <summary>
        ''' Fls情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Fls() As String
            Set(ByVal Value As String)
                myFls = Value
            End Set
            Get
                Return myFls
            End Get
        End Property

        ''' <summary>
        ''' Type8K情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type8K() As String
            Set(ByVal Value As String)
                myType8K = Value
            End Set
            Get
                Return myType8K
            End Get
        End Property

        ''' <summary>
        ''' Type16K情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type16K() As String
            Set(ByVal Value As String)
                myType16K = Value
            End Set
            Get
                Return myType16K
            End Get
        End Property


        ''' <summary>
        ''' Version情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VersionList() As CVersionCollection
            Set(ByVal Value As CVersionCollection)
                ' Copy calls VersionList.Copy() and Equals calls the collection's own Equals, so a
                ' Nothing assigned here makes both throw.
                myVersionList = Value
            End Set
            Get
                Return myVersionList
            End Get
        End Property

        ''' <summary>
        ''' デバイスID情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceID() As String
            Set(ByVal Value As String)
                ' DeviceID is the last field both Copy and Equals handle. A new string field must
                ' be added to the constructor, Copy and Equals together, or copies will lose it
                ' and comparisons will ignore it.
                myDeviceID = Value
            End Set
            Get
                Return myDeviceID
            End Get
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' CDeviceGeneralInfoのインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Every string starts as "" and every nested object as a new instance, so Copy and
            ' Equals can dereference all nineteen properties of a fresh instance. When
            ' XmlSerializer builds an instance it calls this constructor, so elements missing from
            ' the XML keep these defaults.
            myCompany = ""
            myOem = ""
            myProductName = ""
            myProductID = ""
            mySerialNumber = ""
            myExternalIfMode = ""
            ' The three nested objects and VersionList are created here rather than left as
            ' Nothing, because Copy and Equals call methods on them with no Nothing check.
            myGeneralContact = New CGeneralContact()
            myUserContanct = New CUserContanct()
            myTime = New CCommonTime()
            myGreekEnable = ""
            myHebrewEnable = ""
            myMarketArea = ""
            myMarketArea2 = ""
            myFaxMarketArea = ""
            myFls = ""
            myType8K = ""
            myType16K = ""
            myVersionList = New CVersionCollection()
            myDeviceID = ""

        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーによって作成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceGeneralInfo


            ' The new instance's defaults are overwritten field by field. Strings are assigned
            ' directly, because .NET strings are immutable and a later assignment on either side
            ' only replaces that side's reference. For example, setting the copy's Company to "B"
            ' leaves Me.Company at its old value.
            Dim objInfo As New CDeviceGeneralInfo()
            With objInfo
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' GeneralContact, UserContanct, Time and VersionList take the result of their own
                ' Copy methods instead of Me's references. Any of them being Nothing on Me throws
                ' here before a copy is returned.
                .GeneralContact = Me.GeneralContact.Copy()
                .UserContanct = Me.UserContanct.Copy()
                .Time = Me.Time.Copy()
                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable
                .MarketArea = Me.MarketArea
                .MarketArea2 = Me.MarketArea2
                .FaxMarketArea = Me.FaxMarketArea
                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K
                .VersionList = Me.VersionList.Copy()
                .DeviceID = Me.DeviceID
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 一致比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:一致、False:不一致)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

            ' objInfo must not be Nothing, and Me's properties must not be Nothing, since each
            ' check calls Equals on Me's value. For a string, Nothing on objInfo's side just gives
            ' False. Strings use ordinal, case-sensitive comparison with no trimming, so "Japan"
            ' and "Japan " differ.
            With objInfo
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

                ' Nested objects are compared through their own Equals overloads. For
                ' GeneralContact that means all ten of its strings, compared in order.
                If Me.GeneralContact.Equals(.GeneralContact) = False Then
                    Return False
                End If

                If Me.UserContanct.Equals(.UserContanct) = False Then
                    Return False
                End If

                If Me.Time.Equals(.Time) = False Then
                    Return False
                End If

                ' GreekEnable and HebrewEnable are compared as text, so two flags meaning the same
                ' thing but spelled differently count as a mismatch.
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

                ' Fls, Type8K and Type16K are compared exactly as stored, with no mapping to the
                ' constants above.
                If Me.Fls.Equals(.Fls) = False Then
                    Return False
                End If

                If Me.Type8K.Equals(.Type8K) = False Then
                    Return False
                End If

                If Me.Type16K.Equals(.Type16K) = False Then
                    Return False
                End If

                If Me.VersionList.Equals(.VersionList) = False Then
                    Return False
                End If

                If Me.DeviceID.Equals(.DeviceID) = False Then
                    Return False
                End If

            End With
            ' Reaching here means all nineteen checks matched. This is an Overloads, not an
            ' Overrides, so a call through a variable typed Object binds to Object.Equals, which
            ' compares references. Collection lookups that use the default equality also see
            ' reference comparison.
            Return True

        End Function

    End Class

    ''' <summary>
    ''' Gives the XML type the name GeneralContact instead of the class name. Unlike
    ''' CDeviceGeneralInfo, it sets no XML namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

#Region "Propertyに対応する変数宣言"

        ''' <summary>SiteName情報</summary>
        ''' <remarks></remarks>
        Private mySiteName As String

        ''' <summary>Info情報</summary>
        ''' <remarks></remarks>
        Private myInfo As String

        ''' <summary>ProductHelpUrl情報</summary>
        ''' <remarks></remarks>
        Private myProductHelpUrl As String

        ''' <summary>CorpUrl情報</summary>
        ''' <remarks></remarks>
        Private myCorpUrl As String

        ''' <summary>SupplyInfo情報</summary>
        ''' <remarks></remarks>
        Private mySupplyInfo As String

        ''' <summary>PhoneNumber情報</summary>
        ''' <remarks></remarks>
        Private myPhoneNumber As String

        ''' <summary>EmailAddress情報</summary>
        ''' <remarks></remarks>
        Private myEmailAddress As String

        ''' <summary>UtilityLink情報</summary>
        ''' <remarks></remarks>
        Private myUtilityLink As String

        ''' <summary>OnlineHelpUrl情報</summary>
        ''' <remarks></remarks>
        Private myOnlineHelpUrl As String

        ''' <summary>DriverUrl情報</summary>
        ''' <remarks></remarks>
        Private myDriverUrl As String

#End Region

#Region "Propertyの宣言"
        ''' <summary>
        ''' SiteName情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SiteName() As String
            Set(ByVal Value As String)
                mySiteName = Value
            End Set
            Get
                Return mySiteName
            End Get
        End Property

        ''' <summary>
        ''' Info情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Info() As String
            Set(ByVal Value As String)
                myInfo = Value
            End Set
            Get
                Return myInfo
            End Get
        End Property

        ''' <summary>
        ''' ProductHelpUrl情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductHelpUrl() As String
            Set(ByVal Value As String)
                ' URLs, the phone number and the e-mail address are stored as plain strings, with
                ' no format check in any setter.
                myProductHelpUrl = Value
            End Set
            Get
                Return myProductHelpUrl
            End Get
        End Property

        ''' <summary>
        ''' CorpUrl情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CorpUrl() As String
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
            Get
                Return myCorpUrl
            End Get
        End Property

        ''' <summary>
        ''' SupplyInfo情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupplyInfo() As String
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
            Get
                Return mySupplyInfo
            End Get
        End Property

        ''' <summary>
        ''' PhoneNumber情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PhoneNumber() As String
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
            Get
                Return myPhoneNumber
            End Get
        End Property

        ''' <summary>
        ''' EmailAddress情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EmailAddress() As String
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
            Get
                Return myEmailAddress
            End Get
        End Property

        ''' <summary>
        ''' UtilityLink情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UtilityLink() As String
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
            Get
                Return myUtilityLink
            End Get
        End Property

        ''' <summary>
        ''' OnlineHelpUrl情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OnlineHelpUrl() As String
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
            Get
                Return myOnlineHelpUrl
            End Get
        End Property

        ''' <summary>
        ''' DriverUrl情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DriverUrl() As String
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
            Get
                Return myDriverUrl
            End Get
        End Property


#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' CGeneralContactのインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' All ten strings start as "", so Equals on a fresh instance never calls a method on
            ' Nothing. Copy also starts from these values before overwriting each one.
            mySiteName = ""
            myInfo = ""
            myProductHelpUrl = ""
            myCorpUrl = ""
            mySupplyInfo = ""
            myPhoneNumber = ""
            myEmailAddress = ""
            myUtilityLink = ""
            myOnlineHelpUrl = ""
            myDriverUrl = ""
        End Sub


        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーによって作成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGeneralContact


            ' Each of the ten strings is assigned directly. That is enough for independence,
            ' because changing a string on the copy replaces its reference and leaves Me
            ' untouched.
            Dim objInfo As New CGeneralContact()
            With objInfo
                .SiteName = Me.SiteName
                .Info = Me.Info
                .ProductHelpUrl = Me.ProductHelpUrl
                .CorpUrl = Me.CorpUrl
                .SupplyInfo = Me.SupplyInfo
                .PhoneNumber = Me.PhoneNumber
                .EmailAddress = Me.EmailAddress
                .UtilityLink = Me.UtilityLink
                .OnlineHelpUrl = Me.OnlineHelpUrl
                .DriverUrl = Me.DriverUrl

            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 一致比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:一致、False:不一致)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean

            ' objInfo must not be Nothing. The ten strings are compared ordinally in declaration
            ' order. For example, two contacts that match everywhere except PhoneNumber "123"
            ' against "123 " pass the first five checks and return False at PhoneNumber.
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
            Return True

        End Function

    End Class

    ''' <summary>
    ''' Serialized under the XML type name Option instead of the class name, so a schema or document
    ''' refers to this type as Option.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Option")> _
    Public Class CLoadingOption

#Region "List内定数宣言"
        ''' <summary>"On"情報</summary>
        Public Const Com_On As String = "On"
        ''' <summary>"Off"情報</summary>
        Public Const Com_Off As String = "Off"
#End Region


#Region "Propertyに対応する変数宣言"

        ''' <summary>Hdd情報</summary>
        ''' <remarks></remarks>
        Private myHdd As CHdd

        ''' <summary>Ssd情報</summary>
        ''' <remarks></remarks>
        Private mySsd As CSsd

        ''' <summary>Memory情報</summary>
        ''' <remarks></remarks>
        Private myMemory As CMemory

        ''' <summary>Duplex情報</summary>
        ''' <remarks></remarks>
        Private myDuplex As CDuplex

        ''' <summary>Adf情報</summary>
        ''' <remarks></remarks>
        Private myAdf As CAdf

        ''' <summary>InputUnit情報</summary>
        ''' <remarks></remarks>
        Private myInputUnit As CInputUnit

        ''' <summary>OutputUnit情報</summary>
        ''' <remarks></remarks>
        Private myOutputUnit As COutputUnit

        ''' <summary>Kmrds情報</summary>
        ''' <remarks></remarks>
        Private myKmrds As String

        ''' <summary>ExternalTrackManagementDevice情報</summary>
        ''' <remarks></remarks>
        Private myExternalTrackManagementDevice As String

        ''' <summary>KeyCounter情報</summary>
        ''' <remarks></remarks>
        Private myKeyCounter As String

        ''' <summary>CardAuthenticationDevice情報</summary>
        ''' <remarks></remarks>
        Private myCardAuthenticationDevice As String

        ''' <summary>BiometricAuthenticationDevice情報</summary>
        ''' <remarks></remarks>
        Private myBiometricAuthenticationDevice As String

        ''' <summary>LoadableDevice情報</summary>
        ''' <remarks></remarks>
        Private myLoadableDevice As String

        ''' <summary>EnableCardType情報</summary>
        ''' <remarks></remarks>
        Private myEnableCardType As CEnableCardType

        ''' <summary>BiometricAuthDeviceType情報</summary>
        ''' <remarks></remarks>
        Private myBiometricAuthDeviceType As String

#End Region

#Region "Propertyの宣言"
        ''' <summary>
        ''' Hdd情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hdd() As CHdd
            Set(ByVal Value As CHdd)
                ' Nested option objects are stored by reference. Copy, Equals and
                ' IsSupportHddFunction all call methods on them without a Nothing check, so Hdd
                ' and Ssd in particular must stay set.
                myHdd = Value
            End Set
            Get
                Return myHdd
            End Get
        End Property

        ''' <summary>
        ''' Ssd情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ssd() As CSsd
            Set(ByVal Value As CSsd)
                mySsd = Value
            End Set
            Get
                Return mySsd
            End Get
        End Property

        ''' <summary>
        ''' Memory情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Memory() As CMemory
            Set(ByVal Value As CMemory)
                myMemory = Value
            End Set
            Get
                Return myMemory
            End Get
        End Property

        ''' <summary>
        ''' Duplex情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Duplex() As CDuplex
            Set(ByVal Value As CDuplex)
                myDuplex = Value
            End Set
            Get
                Return myDuplex
            End Get
        End Property

        ''' <summary>
        ''' Adf情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Adf() As CAdf
            Set(ByVal Value As CAdf)
                myAdf = Value
            End Set
            Get
                Return myAdf
            End Get
        End Property

        ''' <summary>
        ''' InputUnit情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Set(ByVal Value As CInputUnit)
                ' The XML element for this property is named Input, not InputUnit, so serialized
                ' documents use Input.
                myInputUnit = Value
            End Set
            Get
                Return myInputUnit
            End Get
        End Property

        ''' <summary>
        ''' OutputUnit情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Set(ByVal Value As COutputUnit)
                ' The XML element for this property is named Output, not OutputUnit.
                myOutputUnit = Value
            End Set
            Get
                Return myOutputUnit
            End Get
        End Property

        ''' <summary>
        ''' Kmrds情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Kmrds() As String
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
            Get
                Return myKmrds
            End Get
        End Property

        ''' <summary>
        ''' ExternalTrackManagementDevice情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExternalTrackManagementDevice() As String
            Set(ByVal Value As String)
                ' These option strings are free text. Com_On and Com_Off are defined on this
                ' class, but no setter here compares against them, so values such as "on" are
                ' stored as given.
                myExternalTrackManagementDevice = Value
            End Set
            Get
                Return myExternalTrackManagementDevice
            End Get
        End Property

        ''' <summary>
        ''' KeyCounter情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyCounter() As String
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
            Get
                Return myKeyCounter
            End Get
        End Property

        ''' <summary>
        ''' CardAuthenticationDevice情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CardAuthenticationDevice() As String
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
            Get
                Return myCardAuthenticationDevice
            End Get
        End Property

        ''' <summary>
        ''' BiometricAuthenticationDevice情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthenticationDevice() As String
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
            Get
                Return myBiometricAuthenticationDevice
            End Get
        End Property

        ''' <summary>
        ''' LoadableDevice情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LoadableDevice() As String
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
            Get
                Return myLoadableDevice
            End Get
        End Property

        ''' <summary>
        ''' EnableCardType情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Set(ByVal Value As CEnableCardType)
                ' ElementName repeats the property name, so the element is EnableCardType with or
                ' without the attribute. It keeps that name after a property rename only while the
                ' attribute stays.
                myEnableCardType = Value
            End Set
            Get
                Return myEnableCardType
            End Get
        End Property

        ''' <summary>
        ''' BiometricAuthDeviceType情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthDeviceType() As String
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
            Get
                Return myBiometricAuthDeviceType
            End Get
        End Property


#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' CLoadingOptionのインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' The eight nested objects are created and the seven strings set to "". Copy, Equals
            ' and IsSupportHddFunction can then dereference every field of a fresh instance.
            myHdd = New CHdd()
            mySsd = New CSsd()
            myMemory = New CMemory()
            myDuplex = New CDuplex()
            myAdf = New CAdf()
            myInputUnit = New CInputUnit()
            myOutputUnit = New COutputUnit()
            myKmrds = ""
            myExternalTrackManagementDevice = ""
            myKeyCounter = ""
            myCardAuthenticationDevice = ""
            myBiometricAuthenticationDevice = ""
            myLoadableDevice = ""
            myEnableCardType = New CEnableCardType()
            myBiometricAuthDeviceType = ""

        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーによって作成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLoadingOption


            ' Copy fills all fifteen fields: the eight nested objects through their own Copy
            ' methods, and the seven strings assigned directly.
            Dim objInfo As New CLoadingOption()
            With objInfo
                .Hdd = Me.Hdd.Copy()
                .Ssd = Me.Ssd.Copy()
                .Memory = Me.Memory.Copy()
                .Duplex = Me.Duplex.Copy()
                .Adf = Me.Adf.Copy()
                .InputUnit = Me.InputUnit.Copy()
                .OutputUnit = Me.OutputUnit.Copy()
                .Kmrds = Me.Kmrds
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
                .CardAuthenticationDevice = Me.CardAuthenticationDevice
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
                .LoadableDevice = Me.LoadableDevice
                ' EnableCardType sits among the string assignments. The position has no effect,
                ' because each assignment is independent of the others.
                .EnableCardType = Me.EnableCardType.Copy()
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType

            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 一致比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:一致、False:不一致)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean

            ' objInfo must not be Nothing. The seven nested objects are checked first, then the
            ' strings and EnableCardType in declaration order, and the first mismatch returns
            ' False. String checks are ordinal and case-sensitive.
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

                ' EnableCardType is compared through its own Equals, like the other nested
                ' objects, even though it is checked between string fields.
                If Me.EnableCardType.Equals(.EnableCardType) = False Then
                    Return False
                End If

                If Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
                    Return False
                End If

            End With
            Return True

        End Function

        ''' <summary>
        ''' HDD機能対応装置かを判定する。
        ''' </summary>
        ''' <returns>判定結果(True:対応装置、False:非対応装置)</returns>
        ''' <remarks></remarks>
        Public Function IsSupportHddFunction() As Boolean

            ' Uses the fields directly, which hold the same objects as the Hdd and Ssd properties.
            ' If Hdd reports IsInstalled, the result is True and the SSD check is skipped.
            If (Me.myHdd.IsInstalled = True) Then
                Return True
            End If

            ' SSD 1Gが装着されているときTrue
            If (Me.mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G) Then
                ' For example, Hdd not installed and GetSsdType returning Ssd1G gives True here.
                ' Any other SSD type falls through to False.
                Return True
            End If

            Return False

        End Function

    End Class


    ''' <summary>
    ''' Carries no XmlType attribute, so XmlSerializer uses the class name CSensor as the XML type
    ''' name.
    ''' </summary>
    Public Class CSensor

        ''' <summary>
        ''' Without an access modifier, this Const is private to CSensor. It serves both as the
        ''' constructor's default and as the value IsColor matches, so changing it changes both.
        ''' </summary>
        Const COLORSPACE_COLOR As String = "FullColor"

        ''' <summary>ColorSpace情報</summary>
        ''' <remarks></remarks>
        Private myColorSpace As String

        ''' <summary>
        ''' ColorSpace
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ColorSpace() As String
            Set(ByVal Value As String)
                ' Any string, including Nothing or "", is stored unchanged. IsColor treats Nothing
                ' and "" as not color, but Equals throws if Me's value is Nothing.
                myColorSpace = Value
            End Set
            Get
                Return CStr(myColorSpace)
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' CSensorのインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' A new sensor starts as "FullColor", so a freshly built CSensor reports IsColor as
            ' True until ColorSpace is set to something else.
            myColorSpace = COLORSPACE_COLOR
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーによって作成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSensor


            Dim objInfo As New CSensor()

            ' Overwrites the constructor's "FullColor" with Me's value, so a source holding ""
            ' yields a copy holding "", not "FullColor".
            objInfo.ColorSpace = Me.ColorSpace

            Return objInfo

        End Function

        ''' <summary>
        ''' 一致比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:一致、False:不一致)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean

            ' Ordinal, case-sensitive comparison: "FullColor" and "fullcolor" differ. objInfo and
            ' Me's ColorSpace must both be non-Nothing, or this line throws.
            If Me.ColorSpace.Equals(objInfo.ColorSpace) = False Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' mySensorコラムの値がカラー用か
        ''' """FullColor"""であればカラー機
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>カラー機かを判別可能します</remarks>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' The Nothing and empty checks come first and return False. Because IsColor is
                ' read-only, XmlSerializer does not write it.
                If myColorSpace Is Nothing OrElse _
                  "".Equals(myColorSpace) = True Then
                    Return False
                End If

                ' Only an exact ordinal match with "FullColor" counts as color. For example,
                ' "fullcolor" or "FullColor " returns False here.
                If COLORSPACE_COLOR.Equals(myColorSpace) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class

End Namespace
