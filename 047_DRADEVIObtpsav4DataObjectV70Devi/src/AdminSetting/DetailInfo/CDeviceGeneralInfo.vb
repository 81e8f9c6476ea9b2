' Holds general product identity, contact and region data, plus installed-option data, as objects
' that XmlSerializer maps to and from XML. CDeviceGeneralInfo carries identity and code strings, a
' CGeneralContact, a user contact, a time object and a version collection. CLoadingOption gathers
' option objects such as Hdd, Ssd, Memory, Duplex, Adf, input and output units, along with several
' strings. Each class keeps non-Nothing defaults, exposes plain get/set properties, and offers a
' Copy that fills a new instance member by member and an Equals overload that compares in the same
' order and stops at the first difference. IsSupportHddFunction combines the Hdd and Ssd objects
' into one flag.
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace AdminSetting.DetailInfo

    '=========================================================================================
    ' CDeviceGeneralInfoクラス
    '-----------------------------------------------------------------------------------------
    ' @Class Name   : CDeviceGeneralInfo
    ' @Date         : 2007/11/02
    '=========================================================================================
    '=========================================================================================
    ' CDeviceGeneralInfoクラス
    '-----------------------------------------------------------------------------------------
    ' @Class Name   : CDeviceGeneralInfo
    ' @Date         : 2010/04/15
    '=========================================================================================
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

#Region "Constant"

        ''' <summary>
        ''' These are the values expected in MarketArea. The first three MarketArea2 constants hold
        ''' the same literal strings, so "Japan" means the same thing in either property.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary>
        ''' These are the values for MarketArea2. Beyond the three shared regions, the set adds five
        ''' numbered "Others" values that MarketArea has no constant for.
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
        ''' These are literal values for the Fls property. Neither the property nor Equals checks
        ''' them, so any string can still be stored.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"


        ''' <summary>
        ''' Two-letter values for FaxMarketArea. Equals compares them case-sensitively, so "jp" and
        ''' "JP" are treated as different values.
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
        ''' This is the only ExternalIfMode literal declared here. The field defaults to "", not to
        ''' this value.
        ''' </summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"

        ''' <summary>
        ''' A literal for comparing against KernelVersion. Nothing in this class assigns or checks
        ''' it, because KernelVersion defaults to "".
        ''' </summary>
        Public Const KernelVersion_SolrovikS As String = "Ver_4_2_8"

#End Region 'Constant

#Region "Member Variables"

        ''' <summary>
        ''' Each string starts as "" rather than Nothing because Equals calls .Equals on this
        ''' instance's value. A Nothing assigned through a setter would make that call throw.
        ''' </summary>
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""

        Private myExternalIfMode As String = ""

        ''' <summary>
        ''' The three child objects are created eagerly so that Copy and Equals can call their Copy
        ''' and Equals without null checks.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New CCommonTime
        Private myGreekEnable As String = ""
        Private myHebrewEnable As String = ""
        Private myMarketArea As String = "" '旧仕向け
        Private myMarketArea2 As String = "" '現行仕向け
        Private myFaxMarketArea As String = ""    'FAXMarketArea追加時からは削除禁止

        Private myFls As String = ""            'Flsは削除してはいけない
        Private myType8K As String = ""         'Type8Kは削除してはいけない
        Private myType16K As String = ""        'Type16Kは削除してはいけない

        ''' <summary>
        ''' Like the child objects above, this collection is created at construction, and both Copy
        ''' and Equals depend on it being non-Nothing.
        ''' </summary>
        Private myVersionList As New CVersionCollection

        Private myDeviceID As String = ""
        Private myKernelVersion As String = ""

#End Region 'Member Variables

#Region "Properties"

        Public Property Company() As String
            Get
                Return Me.myCompany
            End Get
            Set(ByVal value As String)
                Me.myCompany = value
            End Set
        End Property

        Public Property Oem() As String
            Get
                Return Me.myOem
            End Get
            Set(ByVal value As String)
                Me.myOem = value
            End Set
        End Property

        Public Property ProductName() As String
            Get
                Return Me.myProductName
            End Get
            Set(ByVal value As String)
                Me.myProductName = value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return Me.myProductID
            End Get
            Set(ByVal value As String)
                Me.myProductID = value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal value As String)
                Me.mySerialNumber = value
            End Set
        End Property

        Public Property ExternalIfMode() As String
            Get
                Return Me.myExternalIfMode
            End Get
            Set(ByVal value As String)
                Me.myExternalIfMode = value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the caller's reference, so later changes made through either reference
        ''' are seen by both. Copy is what gives a separate object.
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return Me.myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                Me.myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement makes XmlSerializer read and write this property as the element "UserContact"
        ''' instead of using the property's own spelling. Renaming the property does not change the
        ''' XML as long as this attribute stays.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return Me.myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                Me.myUserContanct = value
            End Set
        End Property

        Public Property Time() As CCommonTime
            Get
                Return Me.myTime
            End Get
            Set(ByVal value As CCommonTime)
                Me.myTime = value
            End Set
        End Property

        Public Property GreekEnable() As String
            Get
                Return Me.myGreekEnable
            End Get
            Set(ByVal value As String)
                Me.myGreekEnable = value
            End Set
        End Property

        Public Property HebrewEnable() As String
            Get
                Return Me.myHebrewEnable
            End Get
            Set(ByVal value As String)
                Me.myHebrewEnable = value
            End Set
        End Property

        ''' <summary>
        ''' MarketArea is a free string with no check against the constants above. Code that reads
        ''' it should expect values outside that set, including "".
        ''' </summary>
        Public Property MarketArea() As String
            Get
                Return Me.myMarketArea
            End Get
            Set(ByVal value As String)
                Me.myMarketArea = value
            End Set
        End Property

        Public Property MarketArea2() As String
            Get
                Return Me.myMarketArea2
            End Get
            Set(ByVal value As String)
                Me.myMarketArea2 = value
            End Set
        End Property

        Public Property FaxMarketArea() As String
            Get
                Return Me.myFaxMarketArea
            End Get
            Set(ByVal value As String)
                Me.myFaxMarketArea = value
            End Set
        End Property

        Public Property Fls() As String
            Get
                Return Me.myFls
            End Get
            Set(ByVal value As String)
                Me.myFls = value
            End Set
        End Property

        Public Property Type8K() As String
            Get
                Return Me.myType8K
            End Get
            Set(ByVal value As String)
                Me.myType8K = value
            End Set
        End Property

        Public Property Type16K() As String
            Get
                Return Me.myType16K
            End Get
            Set(ByVal value As String)
                Me.myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' Replacing the collection here also changes what Copy clones and what Equals compares,
        ''' since both read through this property.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return Me.myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                Me.myVersionList = value
            End Set
        End Property

        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal Value As String)
                myDeviceID = Value
            End Set
        End Property

        Public Property KernelVersion() As String
            Get
                Return Me.myKernelVersion
            End Get
            Set(ByVal value As String)
                Me.myKernelVersion = value
            End Set
        End Property

#End Region 'Properties

#Region "Constructor"

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild this type from XML.
        ''' All defaults come from the field initializers, so the body stays empty.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region '"Constructor"

#Region "Public Methods"

        '=========================================================================================
        ' Function    : Copy
        '-----------------------------------------------------------------------------------------
        ' @param  : None
        ' @return : オブジェクトのディープコピー
        '=========================================================================================
        Public Function Copy() As CDeviceGeneralInfo
            ' The new instance already has its own default child objects, and the assignments
            ' below overwrite every member with values taken from this instance.
            Dim Info As New CDeviceGeneralInfo

            ' Plain string members are assigned directly. Since .NET strings are immutable, the
            ' clone cannot see later changes to this instance's strings.
            Info.Company = Me.Company
            Info.Oem = Me.Oem
            Info.ProductName = Me.ProductName
            Info.ProductID = Me.ProductID
            Info.SerialNumber = Me.SerialNumber

            Info.ExternalIfMode = Me.ExternalIfMode

            ' Child objects go through their own Copy rather than a reference assignment, so
            ' replacing or changing a child on one instance does not touch the other through this
            ' link.
            Info.GeneralContact = Me.GeneralContact.Copy
            Info.UserContanct = Me.UserContanct.Copy
            Info.Time = Me.Time.Copy
            Info.GreekEnable = Me.GreekEnable
            Info.HebrewEnable = Me.HebrewEnable
            Info.MarketArea = Me.MarketArea
            Info.MarketArea2 = Me.MarketArea2
            Info.FaxMarketArea = Me.FaxMarketArea

            Info.Fls = Me.Fls
            Info.Type8K = Me.Type8K
            Info.Type16K = Me.Type16K

            ' The version collection is duplicated through its Copy in the same way. Any member
            ' added to the class must also be added here, or the clone keeps the default value.
            Info.VersionList = Me.VersionList.Copy

            Info.DeviceID = Me.DeviceID
            Info.KernelVersion = Me.KernelVersion

            Return Info
        End Function

        '=========================================================================================
        ' Function    : Equals
        '-----------------------------------------------------------------------------------------
        ' @param  : 比較したいオブジェクト
        ' @return : 一致していればtrue,それ以外false
        '=========================================================================================
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' The argument must not be Nothing. This is an Overloads, not an Overrides, so
            ' Object.Equals and GetHashCode still work by reference for collections and
            ' Object-typed calls.
            With objInfo
                ' Comparison is ordinal and case-sensitive. An argument value of Nothing compares
                ' as unequal, but a Nothing on this instance throws NullReferenceException.
                If Not Me.Company.Equals(.Company) Then
                    Return False
                End If
                If Not Me.Oem.Equals(.Oem) Then
                    Return False
                End If
                If Not Me.ProductName.Equals(.ProductName) Then
                    Return False
                End If
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not Me.SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If

                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If

                ' Child objects are compared through their own Equals overloads, so the result
                ' depends on how each child type defines equality.
                If Not Me.GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If
                If Not Me.UserContanct.Equals(.UserContanct) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
                If Not Me.GreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If
                If Not Me.MarketArea.Equals(.MarketArea) Then
                    Return False
                End If
                If Not Me.MarketArea2.Equals(.MarketArea2) Then
                    Return False
                End If
                If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                End If
                If Not Me.Fls.Equals(.Fls) Then
                    Return False
                End If
                If Not Me.Type8K.Equals(.Type8K) Then
                    Return False
                End If
                If Not Me.Type16K.Equals(.Type16K) Then
                    Return False
                End If

                ' The version collection is compared through its own Equals. If a different
                ' collection instance has been assigned, only that type's rules decide the result.
                If Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                End If

                If Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If

                If Not Me.KernelVersion.Equals(.KernelVersion) Then
                    Return False
                End If

            End With

            ' True is reached only when every member listed above matches. Any member added to the
            ' class also needs a check here, or differences in it will be ignored.
            Return True

        End Function

#End Region 'Public Methods

    End Class

    '=========================================================================================
    ' CGeneralContactクラス
    '-----------------------------------------------------------------------------------------
    ' @Class Name   : CGeneralContact
    ' @Date         : 2007/11/02
    '=========================================================================================
    <System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact
        ''' <summary>
        ''' Every field starts as "" so that the Equals below can call .Equals on this instance's
        ''' values without first checking for Nothing.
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
        ''' Like the other properties in this class, it stores whatever it is given. There is no
        ''' format check on URLs, phone numbers or addresses.
        ''' </summary>
        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal Value As String)
                mySiteName = Value
            End Set
        End Property

        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property

        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property

        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property

        '283051
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property

        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property

        '2012/10/11 No.260704 オンラインヘルプURL対応ソース追加 ↓
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property

        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
        End Property
        '2012/10/11 No.260704 オンラインヘルプURL対応ソース追加 ↑

#Region "Constructor"

        ''' <summary>
        ''' An empty public parameterless constructor is kept because XmlSerializer needs one to
        ''' create this type while reading XML.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region '"Constructor"

#Region "Public Methods"

        '=========================================================================================
        ' Function    : Copy
        '-----------------------------------------------------------------------------------------
        ' @param  : None
        ' @return : オブジェクトのディープコピー
        '=========================================================================================
        Public Function Copy() As CGeneralContact
            ' All ten members are strings, so a field-by-field assignment gives an independent
            ' clone. Any new field must be added here and in Equals.
            Dim Info As New CGeneralContact

            Info.SiteName = Me.SiteName
            Info.Info = Me.Info
            Info.ProductHelpUrl = Me.ProductHelpUrl
            Info.CorpUrl = Me.CorpUrl
            Info.SupplyInfo = Me.SupplyInfo
            Info.PhoneNumber = Me.PhoneNumber
            Info.EmailAddress = Me.EmailAddress
            Info.UtilityLink = Me.UtilityLink
            Info.OnlineHelpUrl = Me.OnlineHelpUrl
            Info.DriverUrl = Me.DriverUrl

            Return Info
        End Function

        '=========================================================================================
        ' Function    : Equals
        '-----------------------------------------------------------------------------------------
        ' @param  : 比較したいオブジェクト
        ' @return : 一致していればtrue,それ以外false
        '=========================================================================================
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' The argument must not be Nothing. The members are compared in the same order as in
            ' Copy, and the method returns at the first mismatch.
            With objInfo
                ' String comparison is ordinal and case-sensitive. For example, two URLs that
                ' differ only in letter case make the whole Equals return False.
                If Not Me.SiteName.Equals(.SiteName) Then
                    Return False
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If
                If Not Me.CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
                If Not Me.EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If
                If Not Me.UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If
                If Not Me.DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
            End With

            ' True means all ten strings matched exactly.
            Return True
        End Function

#End Region 'Public Methods
    End Class

    '=========================================================================================
    ' CLoadingOptionクラス
    '-----------------------------------------------------------------------------------------
    ' @Class Name   : CLoadingOption
    ' @Date         : 2007/11/02
    '=========================================================================================
    <System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

#Region "Constant"

        ''' <summary>
        ''' These are literal on/off values. None of the members or methods shown here reads them,
        ''' so callers apply them to whatever fields use this convention.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

#End Region 'Constant

#Region "Member Variables"

        ''' <summary>
        ''' The option objects are created up front because Copy, Equals and IsSupportHddFunction
        ''' all call into them without checking for Nothing.
        ''' </summary>
        Private myHdd As New CHdd
        Private mySsd As New CSsd
        Private myMemory As New CMemory
        Private myDuplex As New CDuplex
        Private myAdf As New CAdf
        Private myInputUnit As New CInputUnit
        Private myOutputUnit As New COutputUnit
        ''' <summary>
        ''' These three strings are still copied and compared like every other field, so a
        ''' difference in them still makes Equals return False.
        ''' </summary>
        Private myKmrds As String = ""                          '仕様変更削除
        Private myExternalTrackManagementDevice As String = ""  '仕様変更削除
        Private myKeyCounter As String = ""                     '仕様変更削除
        Private myCardAuthenticationDevice As String = ""       'カード認証情報
        Private myBiometricAuthenticationDevice As String = ""  '生体認証情報
        Private myLoadableDevice As String = ""
        ''' <summary>
        ''' Unlike the neighbouring string fields, this is an object, so Copy and Equals go through
        ''' its own methods.
        ''' </summary>
        Private myEnableCardType As New CEnableCardType
        Private myBiometricAuthDeviceType As String = ""

#End Region 'Member Variables

#Region "Properties"

        ''' <summary>
        ''' Assigning Nothing here would make IsSupportHddFunction, Copy and Equals throw when they
        ''' reach the Hdd object.
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return Me.myHdd
            End Get
            Set(ByVal value As CHdd)
                Me.myHdd = value
            End Set
        End Property

        ''' <summary>
        ''' IsSupportHddFunction reads this object when Hdd reports that it is not installed, so it
        ''' must not be Nothing.
        ''' </summary>
        Public Property Ssd() As CSsd
            Get
                Return Me.mySsd
            End Get
            Set(ByVal value As CSsd)
                Me.mySsd = value
            End Set
        End Property

        Public Property Memory() As CMemory
            Get
                Return Me.myMemory
            End Get
            Set(ByVal value As CMemory)
                Me.myMemory = value
            End Set
        End Property

        Public Property Duplex() As CDuplex
            Get
                Return Me.myDuplex
            End Get
            Set(ByVal value As CDuplex)
                Me.myDuplex = value
            End Set
        End Property

        Public Property Adf() As CAdf
            Get
                Return Me.myAdf
            End Get
            Set(ByVal value As CAdf)
                Me.myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes this property as the element "Input". The property name and the XML
        ''' name can therefore change independently.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                Return Me.myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                Me.myInputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes this property as the element "Output" rather than by the property
        ''' name.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                Return Me.myOutputUnit
            End Get
            Set(ByVal value As COutputUnit)
                Me.myOutputUnit = value
            End Set
        End Property

        Public Property Kmrds() As String
            Get
                Return Me.myKmrds
            End Get
            Set(ByVal value As String)
                Me.myKmrds = value
            End Set
        End Property

        Public Property ExternalTrackManagementDevice() As String
            Get
                Return Me.myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                Me.myExternalTrackManagementDevice = value
            End Set
        End Property

        Public Property KeyCounter() As String
            Get
                Return Me.myKeyCounter
            End Get
            Set(ByVal value As String)
                Me.myKeyCounter = value
            End Set
        End Property

        Public Property CardAuthenticationDevice() As String
            Get
                Return Me.myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                Me.myCardAuthenticationDevice = value
            End Set
        End Property

        Public Property BiometricAuthenticationDevice() As String
            Get
                Return Me.myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                Me.myBiometricAuthenticationDevice = value
            End Set
        End Property

        Public Property LoadableDevice() As String
            Get
                Return Me.myLoadableDevice
            End Get
            Set(ByVal value As String)
                Me.myLoadableDevice = value
            End Set
        End Property

        ''' <summary>
        ''' The element name given here matches the property name, so setting it explicitly does not
        ''' change the XML output.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                Return Me.myEnableCardType
            End Get
            Set(ByVal value As CEnableCardType)
                Me.myEnableCardType = value
            End Set
        End Property

        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property

#End Region 'Properties

#Region "Constructor"

        ''' <summary>
        ''' An empty public parameterless constructor is kept because XmlSerializer needs one to
        ''' create this type while reading XML.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region '"Constructor"

#Region "Public Methods"

        '=========================================================================================
        ' Function    : Copy
        '-----------------------------------------------------------------------------------------
        ' @param  : None
        ' @return : オブジェクトのディープコピー
        '=========================================================================================
        Public Function Copy() As CLoadingOption
            ' The new instance's default option objects are replaced below by copies made from
            ' this instance.
            Dim Info As New CLoadingOption

            ' Each option object is duplicated through its own Copy, so the clone gets a separate
            ' reference for every option object.
            Info.Hdd = Me.Hdd.Copy
            Info.Ssd = Me.Ssd.Copy
            Info.Memory = Me.Memory.Copy
            Info.Duplex = Me.Duplex.Copy
            Info.Adf = Me.Adf.Copy
            Info.InputUnit = Me.InputUnit.Copy
            Info.OutputUnit = Me.OutputUnit.Copy
            Info.Kmrds = Me.Kmrds                                               '仕様変更削除
            Info.ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice   '仕様変更削除
            Info.KeyCounter = Me.KeyCounter                                         '仕様変更削除
            Info.CardAuthenticationDevice = Me.CardAuthenticationDevice
            Info.BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
            Info.LoadableDevice = Me.LoadableDevice
            ' Even though EnableCardType sits among string fields, it is an object and so is
            ' cloned through Copy like the option objects above.
            Info.EnableCardType = Me.EnableCardType.Copy
            Info.BiometricAuthDeviceType = Me.BiometricAuthDeviceType

            Return Info
        End Function

        '=========================================================================================
        ' Function    : Equals
        '-----------------------------------------------------------------------------------------
        ' @param  : 比較したいオブジェクト
        ' @return : 一致していればtrue,それ以外false
        '=========================================================================================
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' The argument must not be Nothing. The checks follow the order used in Copy and
            ' return at the first difference.
            With objInfo
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Me.Ssd.Equals(.Ssd) Then
                    Return False
                End If
                If Not Me.Memory.Equals(.Memory) Then
                    Return False
                End If
                If Not Me.Duplex.Equals(.Duplex) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not Me.InputUnit.Equals(.InputUnit) Then
                    Return False
                End If
                If Not Me.OutputUnit.Equals(.OutputUnit) Then
                    Return False
                End If
                ' Even with the trailing comment, this field still takes part in the comparison,
                ' so a difference in it gives False.
                If Not Me.Kmrds.Equals(.Kmrds) Then                                                   '仕様変更削除     
                    Return False
                End If
                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then   '仕様変更削除     
                    Return False
                End If
                If Not Me.KeyCounter.Equals(.KeyCounter) Then                                         '仕様変更削除     
                    Return False
                End If
                If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                End If
                If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                End If
                If Not Me.LoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                End If
                If Not Me.EnableCardType.Equals(.EnableCardType) Then
                    Return False
                End If
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If
            End With

            ' True is reached only when all fifteen members match.
            Return True
        End Function

#End Region 'Public Methods
        
        '=========================================================================================
        ' Function    : IsSupportHddFunction
        '-----------------------------------------------------------------------------------------
        ' @param  : None
        ' @return : HDDサポート機能有無
        '=========================================================================================
        Public Function IsSupportHddFunction() As Boolean
            ' An installed HDD is enough on its own. Because of the ElseIf, the SSD is not queried
            ' at all in that case.
            If Me.myHdd.IsInstalled Then
                Return True
            ElseIf Me.mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If
            ' This is reached when no HDD is installed and the SSD type is anything other than
            ' Ssd1G, which includes the state of a fresh CSsd whose default type is not Ssd1G.
            Return False
        End Function

    End Class

End Namespace
