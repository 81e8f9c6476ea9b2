' Defines XML-serializable data objects that describe a device: its general identity and locale
' settings, contact details, installed options and a scan sensor. CDeviceGeneralInfo nests a
' CGeneralContact and other sub-objects. Most classes here follow one pattern: a backing field
' initialised to an empty string or a new object, a plain property, a Copy that builds a fresh
' instance member by member, and an Equals overload that compares members in declaration order and
' returns False at the first difference. Copy and Equals call directly into each member, so every
' reference-typed property must be non-Nothing even though the setters accept Nothing.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' The XmlType namespace sets the XML namespace the serializer reads and writes for this type,
    ''' so changing it would stop existing documents from matching.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo
#Region "Declaration of variable"
        ''' <summary>
        ''' String fields start as "" rather than Nothing because XmlSerializer creates the object
        ''' with the parameterless constructor and leaves absent elements untouched. Equals, which
        ''' calls String.Equals on each of these fields, therefore still works after reading a
        ''' document that omits some of them.
        ''' </summary>
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""
        Private myExternalIfMode As String = ""
        ''' <summary>
        ''' Nested objects are created up front for the same reason, since Copy and Equals call
        ''' their methods without a Nothing check.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New CCommonTime
        Private myGreekEnable As String = ""
        Private myHebrewEnable As String = ""
        Private myMarketArea As String = ""
        Private myMarketArea2 As String = ""
        Private myFaxMarketArea As String = ""
        Private myFls As String = ""
        Private myType8K As String = ""
        Private myType16K As String = ""
        Private myVersionList As New CVersionCollection
        Private myDeviceID As String = ""
        Private myKernelVersion As String = ""
#End Region

#Region "Definition of constatns"
        ''' <summary>
        ''' Known values for MarketArea; the property stores any string without checking it against
        ''' these.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"


        ''' <summary>
        ''' The first three values repeat the MarketArea strings exactly; MarketArea2 does not check
        ''' its input against this list either.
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
        ''' Candidate values for Fls. Equals compares Fls ordinally and case-sensitively, so a
        ''' stored value that differs from one of these only in case counts as different.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Candidate codes for FaxMarketArea; the setter does not restrict the property to them.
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
        ''' Only one mode value is defined. ExternalIfMode still accepts any string, and its default
        ''' is "" rather than this constant.
        ''' </summary>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"

        ''' <summary>
        ''' A recognised value for KernelVersion. The field defaults to "" rather than to this
        ''' constant, so a new object, or one deserialized without that element, does not match it.
        ''' </summary>
        Public Const KernelVersion_SolrovikS As String = "Ver_4_2_8"
#End Region

#Region "Definition of Property"
        Public Property Company() As String
            Set(ByVal Value As String)
                myCompany = Value
            End Set
            Get
                Return myCompany
            End Get
        End Property

        Public Property Oem() As String
            Set(ByVal Value As String)
                myOem = Value
            End Set
            Get
                Return myOem
            End Get
        End Property

        Public Property ProductName() As String
            Set(ByVal Value As String)
                myProductName = Value
            End Set
            Get
                Return myProductName
            End Get
        End Property

        Public Property ProductID() As String
            Set(ByVal Value As String)
                myProductID = Value
            End Set
            Get
                Return myProductID
            End Get
        End Property

        Public Property SerialNumber() As String
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
            Get
                Return mySerialNumber
            End Get
        End Property

        Public Property ExternalIfMode() As String
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
            Get
                Return myExternalIfMode
            End Get
        End Property

        Public Property GeneralContact() As CGeneralContact
            Set(ByVal Value As CGeneralContact)
                myGeneralContact = Value
            End Set
            Get
                Return myGeneralContact
            End Get
        End Property

        ''' <summary>
        ''' XmlElement names the serialized element UserContact, so renaming the property leaves the
        ''' XML unchanged. Editing ElementName would stop existing documents from filling this
        ''' property.
        ''' </summary>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
            Get
                Return myUserContanct
            End Get
        End Property

        Public Property Time() As CCommonTime
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
            Get
                Return myTime
            End Get
        End Property

        Public Property GreekEnable() As String
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
            Get
                Return myGreekEnable
            End Get
        End Property

        Public Property HebrewEnable() As String
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
            Get
                Return myHebrewEnable
            End Get
        End Property

        Public Property MarketArea() As String
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
            Get
                Return myMarketArea
            End Get
        End Property

        Public Property MarketArea2() As String
            Set(ByVal Value As String)
                myMarketArea2 = Value
            End Set
            Get
                Return myMarketArea2
            End Get
        End Property

        Public Property FaxMarketArea() As String
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
            Get
                Return myFaxMarketArea
            End Get
        End Property

        Public Property Fls() As String
            Set(ByVal Value As String)
                myFls = Value
            End Set
            Get
                Return myFls
            End Get
        End Property

        Public Property Type8K() As String
            Set(ByVal Value As String)
                myType8K = Value
            End Set
            Get
                Return myType8K
            End Get
        End Property

        Public Property Type16K() As String
            Set(ByVal Value As String)
                myType16K = Value
            End Set
            Get
                Return myType16K
            End Get
        End Property

        Public Property VersionList() As CVersionCollection
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
            Get
                Return myVersionList
            End Get
        End Property

        Public Property DeviceID() As String
            Set(ByVal Value As String)
                myDeviceID = Value
            End Set
            Get
                Return myDeviceID
            End Get
        End Property

        Public Property KernelVersion() As String
            Set(ByVal Value As String)
                myKernelVersion = Value
            End Set
            Get
                Return myKernelVersion
            End Get
        End Property
#End Region

#Region "Definition of Method"
        ''' <summary>
        ''' Strings are assigned directly because .NET strings are immutable and can be shared
        ''' safely. The four object-valued members (GeneralContact, UserContanct, Time, VersionList)
        ''' go through their own Copy. A property added to the class must also be added here and in
        ''' Equals, or copies and comparisons will ignore it.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            Dim newObj As New CDeviceGeneralInfo
            With newObj
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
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
                .KernelVersion = Me.KernelVersion
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Compares all twenty members in declaration order and returns at the first mismatch.
        ''' Strings use String.Equals, which is ordinal and case-sensitive, so "Japan" and "japan"
        ''' differ. objInfo and every string on this instance must be non-Nothing or the call
        ''' throws; a Nothing string on objInfo only makes the result False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                If (Me.Company.Equals(.Company) = False) Then Return False
                If (Me.Oem.Equals(.Oem) = False) Then Return False
                If (Me.ProductName.Equals(.ProductName) = False) Then Return False
                If (Me.ProductID.Equals(.ProductID) = False) Then Return False
                If (Me.SerialNumber.Equals(.SerialNumber) = False) Then Return False
                If (Me.ExternalIfMode.Equals(.ExternalIfMode) = False) Then Return False
                If (Me.GeneralContact.Equals(.GeneralContact) = False) Then Return False
                If (Me.UserContanct.Equals(.UserContanct) = False) Then Return False
                If (Me.Time.Equals(.Time) = False) Then Return False
                If (Me.GreekEnable.Equals(.GreekEnable) = False) Then Return False
                If (Me.HebrewEnable.Equals(.HebrewEnable) = False) Then Return False
                If (Me.MarketArea.Equals(.MarketArea) = False) Then Return False
                If (Me.MarketArea2.Equals(.MarketArea2) = False) Then Return False
                If (Me.FaxMarketArea.Equals(.FaxMarketArea) = False) Then Return False
                If (Me.Fls.Equals(.Fls) = False) Then Return False
                If (Me.Type8K.Equals(.Type8K) = False) Then Return False
                If (Me.Type16K.Equals(.Type16K) = False) Then Return False
                If (Me.VersionList.Equals(.VersionList) = False) Then Return False
                If (Me.DeviceID.Equals(.DeviceID) = False) Then Return False
                If (Me.KernelVersion.Equals(.KernelVersion) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' XmlType sets the XML type name to GeneralContact and, unlike the class above, gives no
    ''' namespace.
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

#Region "Declaration of variable"
        ''' <summary>
        ''' Strings default to "" so Equals can call String.Equals on them even when a deserialized
        ''' document omits an element.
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
#End Region

#Region "Definition of Property"
        Public Property SiteName() As String
            Set(ByVal Value As String)
                mySiteName = Value
            End Set
            Get
                Return mySiteName
            End Get
        End Property

        Public Property Info() As String
            Set(ByVal Value As String)
                myInfo = Value
            End Set
            Get
                Return myInfo
            End Get
        End Property

        Public Property ProductHelpUrl() As String
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
            Get
                Return myProductHelpUrl
            End Get
        End Property

        Public Property CorpUrl() As String
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
            Get
                Return myCorpUrl
            End Get
        End Property

        Public Property SupplyInfo() As String
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
            Get
                Return mySupplyInfo
            End Get
        End Property

        Public Property PhoneNumber() As String
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
            Get
                Return myPhoneNumber
            End Get
        End Property

        Public Property EmailAddress() As String
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
            Get
                Return myEmailAddress
            End Get
        End Property

        Public Property UtilityLink() As String
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
            Get
                Return myUtilityLink
            End Get
        End Property

        Public Property OnlineHelpUrl() As String
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
            Get
                Return myOnlineHelpUrl
            End Get
        End Property

        Public Property DriverUrl() As String
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
            Get
                Return myDriverUrl
            End Get
        End Property
#End Region

#Region "Definition of Method"
        ''' <summary>
        ''' All ten members are strings, so the copy shares only immutable values with the source,
        ''' and later property sets on either object do not affect the other.
        ''' </summary>
        Public Function Copy() As CGeneralContact
            Dim newObj As New CGeneralContact
            With newObj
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
            Return newObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of all ten strings, stopping at the first difference.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If (Me.SiteName.Equals(.SiteName) = False) Then Return False
                If (Me.Info.Equals(.Info) = False) Then Return False
                If (Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False) Then Return False
                If (Me.CorpUrl.Equals(.CorpUrl) = False) Then Return False
                If (Me.SupplyInfo.Equals(.SupplyInfo) = False) Then Return False
                If (Me.PhoneNumber.Equals(.PhoneNumber) = False) Then Return False
                If (Me.EmailAddress.Equals(.EmailAddress) = False) Then Return False
                If (Me.UtilityLink.Equals(.UtilityLink) = False) Then Return False
                If (Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False) Then Return False
                If (Me.DriverUrl.Equals(.DriverUrl) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Serialized under the XML type name Option; the class name itself does not appear in the XML.
    ''' </summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

#Region "Declaration of Variables"
        ''' <summary>
        ''' Each hardware sub-object is created up front so Copy, Equals and IsSupportHddFunction
        ''' can call into it without a Nothing check. Setting one to Nothing through its setter
        ''' makes those methods throw.
        ''' </summary>
        Private myHdd As New CHdd
        Private mySsd As New CSsd
        Private myMemory As New CMemory
        Private myDuplex As New CDuplex
        Private myAdf As New CAdf
        Private myInputUnit As New CInputUnit
        Private myOutputUnit As New COutputUnit
        Private myKmrds As String = ""
        Private myExternalTrackManagementDevice As String = ""
        Private myKeyCounter As String = ""
        Private myCardAuthenticationDevice As String = ""
        Private myBiometricAuthenticationDevice As String = ""
        Private myLoadableDevice As String = ""
        Private myEnableCardType As New CEnableCardType
        Private myBiometricAuthDeviceType As String = ""
#End Region

#Region "Definition of constants"
        ''' <summary>
        ''' On and Off values defined on this class. None of its string properties defaults to
        ''' either; they start as "" and accept any string.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"
#End Region

#Region "Definition of Propetry"
        Public Property Hdd() As CHdd
            Set(ByVal Value As CHdd)
                myHdd = Value
            End Set
            Get
                Return myHdd
            End Get
        End Property

        Public Property Ssd() As CSsd
            Set(ByVal Value As CSsd)
                mySsd = Value
            End Set
            Get
                Return mySsd
            End Get
        End Property

        Public Property Memory() As CMemory
            Set(ByVal Value As CMemory)
                myMemory = Value
            End Set
            Get
                Return myMemory
            End Get
        End Property

        Public Property Duplex() As CDuplex
            Set(ByVal Value As CDuplex)
                myDuplex = Value
            End Set
            Get
                Return myDuplex
            End Get
        End Property

        Public Property Adf() As CAdf
            Set(ByVal Value As CAdf)
                myAdf = Value
            End Set
            Get
                Return myAdf
            End Get
        End Property

        ''' <summary>
        ''' Serialized as element Input rather than InputUnit, and OutputUnit below likewise becomes
        ''' Output. Both names must stay in step with existing documents.
        ''' </summary>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Set(ByVal Value As CInputUnit)
                myInputUnit = Value
            End Set
            Get
                Return myInputUnit
            End Get
        End Property

        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Set(ByVal Value As COutputUnit)
                myOutputUnit = Value
            End Set
            Get
                Return myOutputUnit
            End Get
        End Property

        Public Property Kmrds() As String
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
            Get
                Return myKmrds
            End Get
        End Property

        Public Property ExternalTrackManagementDevice() As String
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
            Get
                Return myExternalTrackManagementDevice
            End Get
        End Property

        Public Property KeyCounter() As String
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
            Get
                Return myKeyCounter
            End Get
        End Property

        Public Property CardAuthenticationDevice() As String
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
            Get
                Return myCardAuthenticationDevice
            End Get
        End Property

        Public Property BiometricAuthenticationDevice() As String
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
            Get
                Return myBiometricAuthenticationDevice
            End Get
        End Property

        Public Property LoadableDevice() As String
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
            Get
                Return myLoadableDevice
            End Get
        End Property

        ''' <summary>
        ''' ElementName equals the property name, so the attribute pins the XML name even if the
        ''' property is renamed.
        ''' </summary>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Set(ByVal Value As CEnableCardType)
                myEnableCardType = Value
            End Set
            Get
                Return myEnableCardType
            End Get
        End Property

        Public Property BiometricAuthDeviceType() As String
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
            Get
                Return myBiometricAuthDeviceType
            End Get
        End Property

#End Region

#Region "Definition of Method"
        ''' <summary>
        ''' The eight object-valued members go through their own Copy, and the seven strings are
        ''' assigned directly because they are immutable.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim newObj As New CLoadingOption
            With newObj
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
                .EnableCardType = Me.EnableCardType.Copy()
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Compares all fifteen members in declaration order and returns False at the first
        ''' difference. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                If (Me.Hdd.Equals(.Hdd) = False) Then Return False
                If (Me.Ssd.Equals(.Ssd) = False) Then Return False
                If (Me.Memory.Equals(.Memory) = False) Then Return False
                If (Me.Duplex.Equals(.Duplex) = False) Then Return False
                If (Me.Adf.Equals(.Adf) = False) Then Return False
                If (Me.InputUnit.Equals(.InputUnit) = False) Then Return False
                If (Me.OutputUnit.Equals(.OutputUnit) = False) Then Return False
                If (Me.Kmrds.Equals(.Kmrds) = False) Then Return False
                If (Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False) Then Return False
                If (Me.KeyCounter.Equals(.KeyCounter) = False) Then Return False
                If (Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False) Then Return False
                If (Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False) Then Return False
                If (Me.LoadableDevice.Equals(.LoadableDevice) = False) Then Return False
                If (Me.EnableCardType.Equals(.EnableCardType) = False) Then Return False
                If (Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False) Then Return False
            End With
            Return True


        End Function

        ''' <summary>
        ''' Hdd機能をサポートしているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Hdd搭載時またはSSDの種類が1GBの場合にサポート</remarks>
        Public Function IsSupportHddFunction() As Boolean
            ' Reads the fields directly rather than the properties. The HDD check comes first, so
            ' the SSD type is asked for only when no HDD is installed. For example, with no HDD,
            ' an SSD type of Ssd1G gives True and any other SSD type gives False.
            If myHdd.IsInstalled Then
                Return True
            ElseIf mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region
    End Class

    ''' <summary>
    ''' Has no XmlType attribute, so XmlSerializer uses the class name as the XML type name.
    ''' </summary>
    Public Class CSensor
#Region "Definition of Constant"
        ''' <summary>
        ''' The only ColorSpace value that IsColor treats as colour; the constructor also sets it as
        ''' the default.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"
#End Region


#Region "Declaration of variable"
        ''' <summary>
        ''' Unlike the other classes, this field has no initialiser. The constructor supplies its
        ''' default, and both Copy and XmlSerializer run that constructor first.
        ''' </summary>
        Private myColorSpace As String
#End Region

#Region "Definition of Property"
        Public Property ColorSpace() As String
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
            Get
                Return myColorSpace
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Every new sensor starts as FullColor, so IsColor is True until ColorSpace is set to
        ''' something else. A deserialized sensor without a ColorSpace element keeps this value.
        ''' </summary>
        Public Sub New()
            myColorSpace = COLORSPACE_COLOR
        End Sub

        Public Function Copy() As CSensor
            Dim newObj As New CSensor
            With newObj
                ' Overwrites the constructor's FullColor default with the source value, even if
                ' the source holds Nothing.
                .ColorSpace = Me.ColorSpace
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison. It throws if this instance's ColorSpace is Nothing,
        ''' while a Nothing on objInfo just returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
            With objInfo
                If (Me.ColorSpace.Equals(.ColorSpace) = False) Then Return False
            End With
            Return True
        End Function

#Region "Definition of Read-only Property"
        ''' <summary>
        ''' True only for an exact, case-sensitive match with FullColor; Nothing, "", "fullcolor"
        ''' and any other string give False. Unlike Equals, it tolerates a Nothing ColorSpace.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                If (myColorSpace Is Nothing) Then
                    Return False
                ElseIf ("".Equals(myColorSpace)) Then
                    Return False
                ElseIf (COLORSPACE_COLOR.Equals(myColorSpace)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region
    End Class

End Namespace
