' Holds a device's general administrative details as plain objects that XmlSerializer can read and
' write: identity and market strings with nested contact, time and version data, the option units
' loaded into the device, and a sensor color space. Each of the four classes keeps private backing
' fields, set up front to an empty string, a default code or a new nested instance, behind public
' read/write properties, and those properties are what the serializer maps. Copy builds a new
' instance and fills it member by member, calling Copy on nested objects so that the copy gets its
' own instances. The typed Equals overloads compare member by member and return False at the first
' difference. The classes share no state, so no call order is required beyond having nested
' members non-Nothing before Copy or Equals runs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

''' <summary>
''' The XML type of this class belongs to the namespace given here, so changing the attribute
''' changes the XML that serializers write and expect to read.
''' </summary>
<XmlType(Namespace:="DataObjectV55.Device.AdminSetting.DetailInfo")>
Public Class CDeviceGeneralInfo
#Region " < Manufaturing Information >"
    ''' <summary>
    ''' String backing fields start as "" rather than Nothing because Copy and Equals call methods
    ''' on this side's value without checking for Nothing. A fresh or deserialized instance
    ''' therefore compares safely, but assigning Nothing through a setter makes the matching Equals
    ''' check throw NullReferenceException.
    ''' </summary>
    Private myCompany As String = ""
    Public Property Company() As String
        Get
            Return myCompany
        End Get
        Set(ByVal value As String)
            myCompany = value
        End Set
    End Property

    Private myOem As String = ""
    Public Property Oem() As String
        Get
            Return myOem
        End Get
        Set(ByVal value As String)
            myOem = value
        End Set
    End Property

    Private myProductName As String = ""
    Public Property ProductName() As String
        Get
            Return myProductName
        End Get
        Set(ByVal value As String)
            myProductName = value
        End Set
    End Property

    Private myProductID As String = ""
    Public Property ProductID() As String
        Get
            Return myProductID
        End Get
        Set(ByVal value As String)
            myProductID = value
        End Set
    End Property

    Private mySerialNumber As String = ""
    Public Property SerialNumber() As String
        Get
            Return mySerialNumber
        End Get
        Set(ByVal value As String)
            mySerialNumber = value
        End Set
    End Property

    Private myExternalIfMode As String = ""
    Public Property ExternalIfMode() As String
        Get
            Return myExternalIfMode
        End Get
        Set(ByVal value As String)
            myExternalIfMode = value
        End Set
    End Property

    ''' <summary>
    ''' Nested objects are created when the field is initialized for the same reason: Copy and
    ''' Equals call their Copy and Equals methods directly. XmlSerializer also runs these
    ''' initializers on deserialize, so a document without this element still yields a usable empty
    ''' contact.
    ''' </summary>
    Private myGeneralContact As New CGeneralContact()
    Public Property GeneralContact() As CGeneralContact
        Get
            Return myGeneralContact
        End Get
        Set(ByVal value As CGeneralContact)
            myGeneralContact = value
        End Set
    End Property

    Private myUserContanct As New CUserContanct
    ''' <summary>
    ''' The XML element is named "UserContact" while the property keeps its own name. Renaming the
    ''' property leaves the serialized form unchanged, but removing this attribute would change the
    ''' element name and stop existing documents from filling it.
    ''' </summary>
    <XmlElement(ElementName:="UserContact")>
    Public Property UserContanct() As CUserContanct
        Get
            Return myUserContanct
        End Get
        Set(ByVal value As CUserContanct)
            myUserContanct = value
        End Set
    End Property

    Private myTime As New CCommonTime()
    Public Property Time() As CCommonTime
        Get
            Return myTime
        End Get
        Set(ByVal value As CCommonTime)
            myTime = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as free text. Nothing in this class limits it or HebrewEnable to particular values, and
    ''' Equals compares them case-sensitively.
    ''' </summary>
    Private myGreekEnable As String = ""
    Public Property GreekEnable() As String
        Get
            Return myGreekEnable
        End Get
        Set(ByVal value As String)
            myGreekEnable = value
        End Set
    End Property
    Private myHebrewEnable As String = ""
    Public Property HebrewEnable() As String
        Get
            Return myHebrewEnable
        End Get
        Set(ByVal value As String)
            myHebrewEnable = value
        End Set
    End Property
    ''' <summary>
    ''' These constants are the market names known to this class, but the setter does not check
    ''' values against them. Constants are not instance members, so XmlSerializer never writes them.
    ''' </summary>
    Public Const MarketArea_Japan As String = "Japan"
    Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
    Public Const MarketArea_Europe As String = "Europe"
    Private myMarketArea As String = ""
    Public Property MarketArea() As String
        Get
            Return myMarketArea
        End Get
        Set(ByVal value As String)
            myMarketArea = value
        End Set
    End Property
    ''' <summary>
    ''' MarketArea2 accepts the same three names as MarketArea plus Others1 to Others5. The two
    ''' properties are stored separately, and nothing here keeps them consistent with each other.
    ''' </summary>
    Public Const MarketArea2_Japan As String = "Japan"
    Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
    Public Const MarketArea2_Europe As String = "Europe"
    Public Const MarketArea2_Others1 As String = "Others1"
    Public Const MarketArea2_Others2 As String = "Others2"
    Public Const MarketArea2_Others3 As String = "Others3"
    Public Const MarketArea2_Others4 As String = "Others4"
    Public Const MarketArea2_Others5 As String = "Others5"
    Private myMarketArea2 As String = ""
    Public Property MarketArea2() As String
        Get
            Return myMarketArea2
        End Get
        Set(ByVal value As String)
            myMarketArea2 = value
        End Set
    End Property
    ''' <summary>
    ''' These are the known Fls values, six in all. Like the market names, they are not enforced by
    ''' the Fls setter.
    ''' </summary>
    Public Const Fls_Fls1 As String = "Fls1"
    Public Const Fls_Fls2 As String = "Fls2"
    Public Const Fls_Fls3 As String = "Fls3"
    Public Const Fls_Fls4 As String = "Fls4"
    Public Const Fls_Fls5 As String = "Fls5"
    Public Const Fls_Fls6 As String = "Fls6"

    ''' <summary>
    ''' Unlike the other strings, this field defaults to FaxMarketArea_JP, which is "JP". The
    ''' constant may be declared further down because constants are resolved at compile time. For
    ''' example, deserializing a document with no FaxMarketArea element leaves "JP" in place, so
    ''' such an object is not Equal to one whose fax area was written as "".
    ''' </summary>
    Private myFaxMarketArea As String = FaxMarketArea_JP
    Private myFls As String = ""
    Public Property Fls() As String
        Get
            Return myFls
        End Get
        Set(ByVal value As String)
            myFls = value
        End Set
    End Property
    ''' <summary>
    ''' There are 36 two-letter fax market codes here. The FaxMarketArea property below stores
    ''' whatever string it is given, so any value outside this set passes through Copy and
    ''' serialization unchanged.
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
    Public Property FaxMarketArea() As String
        Get
            Return myFaxMarketArea
        End Get
        Set(ByVal value As String)
            myFaxMarketArea = value
        End Set
    End Property
    Private myType8K As String = ""
    Public Property Type8K() As String
        Get
            Return myType8K
        End Get
        Set(ByVal value As String)
            myType8K = value
        End Set
    End Property
    Private myType16K As String = ""
    Public Property Type16K() As String
        Get
            Return myType16K
        End Get
        Set(ByVal value As String)
            myType16K = value
        End Set
    End Property


    ''' <summary>
    ''' The version list is created up front so that Copy and Equals can call into it without a
    ''' Nothing check.
    ''' </summary>
    Private myVersionList As New CVersionCollection()
    Public Property VersionList() As CVersionCollection
        Get
            Return myVersionList
        End Get
        Set(ByVal value As CVersionCollection)
            myVersionList = value
        End Set
    End Property

    Private myDeviceID As String = ""
    Public Property DeviceID() As String
        Get
            Return myDeviceID
        End Get
        Set(ByVal value As String)
            myDeviceID = value
        End Set
    End Property

    ''' <summary>
    ''' Produces an independent copy. Strings are immutable in .NET, so assigning them directly is
    ''' enough. Nested members are replaced by whatever their own Copy returns; for GeneralContact
    ''' that is a new instance, so editing the copy's contact leaves this one untouched. A nested
    ''' property that was set to Nothing makes this method throw.
    ''' </summary>
    Public Function Copy() As CDeviceGeneralInfo
        Dim objNew As CDeviceGeneralInfo
        ' The new instance's defaults, including FaxMarketArea "JP", are all overwritten below, so
        ' the copy depends only on this object's values.
        objNew = New CDeviceGeneralInfo

        With objNew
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
        End With

        Return objNew
    End Function

    ''' <summary>
    ''' This is a typed overload. Object.Equals(Object) and GetHashCode are not overridden, so code
    ''' that holds the value as Object, or a collection using the default comparer, still compares
    ''' references. Strings go through String.Equals(String), which is ordinal and case-sensitive,
    ''' so "japan" against "Japan" returns False. A Nothing argument throws NullReferenceException
    ''' at the first member access.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
        With objInfo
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
            ' Nested members are compared through their own Equals. For GeneralContact the
            ' argument is typed CGeneralContact, so the compiler picks the field-by-field overload
            ' of that class rather than reference equality.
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
            If Not Me.VersionList.Equals(.VersionList) Then
                Return False
            End If
            If Not Me.DeviceID.Equals(.DeviceID) Then
                Return False
            End If
        End With
        ' This line is reached only after all 19 members have matched.
        Return True
    End Function

#End Region

End Class

''' <summary>
''' TypeName sets the XML type name apart from the class name. Unlike CDeviceGeneralInfo, no
''' namespace is given for this type.
''' </summary>
<XmlType(TypeName:="GeneralContact")> _
Public Class CGeneralContact

    ''' <summary>
    ''' Each of the ten contact strings starts as "" so that Equals can call String.Equals on a
    ''' fresh instance.
    ''' </summary>
    Private mySiteName As String = ""
    Public Property SiteName() As String
        Get
            Return mySiteName
        End Get
        Set(ByVal value As String)
            mySiteName = value
        End Set
    End Property

    Private myInfo As String = ""
    Public Property Info() As String
        Get
            Return myInfo
        End Get
        Set(ByVal value As String)
            myInfo = value
        End Set
    End Property


    Private myProductHelpUrl As String = ""
    Public Property ProductHelpUrl() As String
        Get
            Return myProductHelpUrl
        End Get
        Set(ByVal value As String)
            myProductHelpUrl = value
        End Set
    End Property

    Private myCorpUrl As String = ""
    Public Property CorpUrl() As String
        Get
            Return myCorpUrl
        End Get
        Set(ByVal value As String)
            myCorpUrl = value
        End Set
    End Property

    Private mySupplyInfo As String = ""
    Public Property SupplyInfo() As String
        Get
            Return mySupplyInfo
        End Get
        Set(ByVal value As String)
            mySupplyInfo = value
        End Set
    End Property

    Private myPhoneNumber As String = ""
    Public Property PhoneNumber() As String
        Get
            Return myPhoneNumber
        End Get
        Set(ByVal value As String)
            myPhoneNumber = value
        End Set
    End Property

    Private myEmailAddress As String = ""
    Public Property EmailAddress() As String
        Get
            Return myEmailAddress
        End Get
        Set(ByVal value As String)
            myEmailAddress = value
        End Set
    End Property

    Private myUtilityLink As String = ""
    Public Property UtilityLink() As String
        Get
            Return myUtilityLink
        End Get
        Set(ByVal value As String)
            myUtilityLink = value
        End Set
    End Property

    Private myOnlineHelpUrl As String = ""
    Public Property OnlineHelpUrl() As String
        Get
            Return myOnlineHelpUrl
        End Get
        Set(ByVal value As String)
            myOnlineHelpUrl = value
        End Set
    End Property

    Private myDriverUrl As String = ""
    Public Property DriverUrl() As String
        Get
            Return myDriverUrl
        End Get
        Set(ByVal value As String)
            myDriverUrl = value
        End Set
    End Property

    ''' <summary>
    ''' All ten members are strings, so the copy shares no mutable state with the source, and no
    ''' nested Copy calls are needed.
    ''' </summary>
    Public Function Copy() As CGeneralContact
        Dim tmp As New CGeneralContact()
        With tmp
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
        Return tmp
    End Function

    ''' <summary>
    ''' Compares the ten strings in declaration order with ordinal, case-sensitive String.Equals and
    ''' stops at the first mismatch. A Nothing argument, or a Nothing field on this side, throws
    ''' NullReferenceException instead of returning False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
        With objInfo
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
        Return True
    End Function

End Class

''' <summary>
''' The XML type name is "Option" and not the class name, so renaming the class does not change the
''' serialized form.
''' </summary>
<XmlType(TypeName:="Option")> _
Public Class CLoadingOption

    ''' <summary>
    ''' Every unit object is created up front so that Copy, Equals and IsSupportHddFunction can use
    ''' it without a Nothing check. Deserialization also keeps these instances when an element is
    ''' absent.
    ''' </summary>
    Private myHdd As New CHdd()
    Public Property Hdd() As CHdd
        Get
            Return myHdd
        End Get
        Set(ByVal value As CHdd)
            myHdd = value
        End Set
    End Property

    Private mySsd As New CSsd()
    Public Property Ssd() As CSsd
        Get
            Return mySsd
        End Get
        Set(ByVal value As CSsd)
            mySsd = value
        End Set
    End Property

    Private myMemory As New CMemory()
    Public Property Memory() As CMemory
        Get
            Return myMemory
        End Get
        Set(ByVal value As CMemory)
            myMemory = value
        End Set
    End Property

    Private myDuplex As New CDuplex()
    Public Property Duplex() As CDuplex
        Get
            Return myDuplex
        End Get
        Set(ByVal value As CDuplex)
            myDuplex = value
        End Set
    End Property

    Private myAdf As New CAdf()
    Public Property Adf() As CAdf
        Get
            Return myAdf
        End Get
        Set(ByVal value As CAdf)
            myAdf = value
        End Set
    End Property

    Private myInputUnit As New CInputUnit()
    ''' <summary>
    ''' The unit is serialized as "Input" and OutputUnit as "Output". These element names, not the
    ''' property names, are what existing documents must match.
    ''' </summary>
    <XmlElement(ElementName:="Input")>
    Public Property InputUnit() As CInputUnit
        Get
            Return myInputUnit
        End Get
        Set(ByVal value As CInputUnit)
            myInputUnit = value
        End Set
    End Property

    Private myOutputUnit As New COutputUnit()
    <XmlElement(ElementName:="Output")>
    Public Property OutputUnit() As COutputUnit
        Get
            Return myOutputUnit
        End Get
        Set(ByVal value As COutputUnit)
            myOutputUnit = value
        End Set
    End Property

    Private myKmrds As String = ""
    Public Property Kmrds() As String
        Get
            Return myKmrds
        End Get
        Set(ByVal value As String)
            myKmrds = value
        End Set
    End Property

    Private myExternalTrackManagementDevice As String = ""
    Public Property ExternalTrackManagementDevice() As String
        Get
            Return myExternalTrackManagementDevice
        End Get
        Set(ByVal value As String)
            myExternalTrackManagementDevice = value
        End Set
    End Property

    Private myKeyCounter As String = ""
    Public Property KeyCounter() As String
        Get
            Return myKeyCounter
        End Get
        Set(ByVal value As String)
            myKeyCounter = value
        End Set
    End Property

    Private myCardAuthenticationDevice As String = ""
    Public Property CardAuthenticationDevice() As String
        Get
            Return myCardAuthenticationDevice
        End Get
        Set(ByVal value As String)
            myCardAuthenticationDevice = value
        End Set
    End Property

    Private myBiometricAuthenticationDevice As String = ""
    Public Property BiometricAuthenticationDevice() As String
        Get
            Return myBiometricAuthenticationDevice
        End Get
        Set(ByVal value As String)
            myBiometricAuthenticationDevice = value
        End Set
    End Property

    Private myLoadableDevice As String = ""
    Public Property LoadableDevice() As String
        Get
            Return myLoadableDevice
        End Get
        Set(ByVal value As String)
            myLoadableDevice = value
        End Set
    End Property

    Private myEnableCardType As New CEnableCardType()
    <XmlElement(ElementName:="EnableCardType")>
    Public Property EnableCardType() As CEnableCardType
        Get
            Return myEnableCardType
        End Get
        Set(ByVal value As CEnableCardType)
            myEnableCardType = value
        End Set
    End Property

    Private myBiometricAuthDeviceType As String = ""
    Public Property BiometricAuthDeviceType() As String
        Get
            Return myBiometricAuthDeviceType
        End Get
        Set(ByVal value As String)
            myBiometricAuthDeviceType = value
        End Set
    End Property

    ''' <summary>
    ''' "On" and "Off" are offered as named constants. The string properties of this class are not
    ''' checked against them.
    ''' </summary>
    Public Const Com_On As String = "On"
    Public Const Com_Off As String = "Off"

    ''' <summary>
    ''' Eight nested units are copied through their own Copy methods and seven strings are assigned
    ''' directly. The result is a new option set whose unit objects come from those Copy calls.
    ''' </summary>
    Public Function Copy() As CLoadingOption
        Dim tmp As New CLoadingOption()
        With tmp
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
        Return tmp
    End Function

    ''' <summary>
    ''' Compares all 15 members in declaration order, delegating nested units to their typed Equals
    ''' and comparing strings ordinally. It returns False at the first difference, and a Nothing
    ''' argument or member raises NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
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
            If Not Me.Kmrds.Equals(.Kmrds) Then
                Return False
            End If
            If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                Return False
            End If
            If Not Me.KeyCounter.Equals(.KeyCounter) Then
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
        Return True
    End Function

    ''' <summary>
    ''' Reports whether either storage option qualifies: an installed HDD counts first; otherwise
    ''' the SSD counts only when its type is exactly CSsd.SsdTypeEnum.Ssd1G. For example, with no
    ''' HDD installed and an SSD of type Ssd1G the result is True, while with no HDD and any other
    ''' SSD type it is False. The method reads the backing fields directly, so a unit set to Nothing
    ''' through its property makes it throw.
    ''' </summary>
    Public Function IsSupportHddFunction() As Boolean
        If myHdd.IsInstalled Then
            Return True
        Else
            If mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
End Class

''' <summary>
''' No XmlType attribute is applied, so XmlSerializer uses the class name as the XML type name.
''' </summary>
Public Class CSensor
    ''' <summary>
    ''' One private constant serves both as the default value and as the value IsColor tests for, so
    ''' a newly constructed sensor reports IsColor = True.
    ''' </summary>
    Private Const COLORSPACE_COLOR As String = "FullColor"
    Private myColorSpace As String = COLORSPACE_COLOR
    Public Property ColorSpace() As String
        Get
            Return myColorSpace
        End Get
        Set(ByVal value As String)
            myColorSpace = value
        End Set
    End Property

    ''' <summary>
    ''' Only one string member exists, so assigning it gives a fully independent copy.
    ''' </summary>
    Public Function Copy() As CSensor
        Dim tmp As New CSensor
        tmp.ColorSpace = Me.ColorSpace
        Return tmp
    End Function

    ''' <summary>
    ''' Compares ColorSpace ordinally and case-sensitively. Unlike IsColor, it does not guard
    ''' against Nothing on this side, so a Nothing ColorSpace throws here.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
        If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The value is derived from the stored text each time it is read. Nothing or "" gives False,
    ''' exactly "FullColor" gives True, and anything else gives False; for example, "fullcolor"
    ''' yields False because the comparison is ordinal.
    ''' </summary>
    Public ReadOnly Property IsColor() As Boolean
        Get
            ' The Nothing test has to come first, and OrElse short-circuits, so Equals is never
            ' called on a missing value.
            If Me.myColorSpace Is Nothing OrElse "".Equals(Me.myColorSpace) Then
                Return False
            ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                Return True
            End If
            Return False
        End Get
    End Property

End Class
End Namespace
