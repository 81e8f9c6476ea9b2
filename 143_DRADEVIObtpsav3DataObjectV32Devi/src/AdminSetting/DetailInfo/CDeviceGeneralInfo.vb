' Holds device administration details as plain XML-serializable objects: CDeviceGeneralInfo
' gathers product identity, market-area codes and contact data, and nests a CGeneralContact, a
' CUserContanct, a CCommonTime and a CVersionCollection of CVersion entries. CLoadingOption and
' CSupportFunction describe fitted options and supported functions in the same style. Every class
' keeps its values in private fields with plain pass-through properties, and each class offers a
' Copy method and a typed Equals method. Copy rebuilds nested objects through their own Copy, so a
' copy shares no mutable child with its source. Equals walks the fields in declaration order and
' stops at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace AdminSetting.DetailInfo
''' <summary>
''' The XmlType attribute places this type under the given XML namespace when XmlSerializer writes
''' or reads it; the same namespace is used by every class here. The serializer handles only the
''' public read/write properties, so each stored value has a property pair.
''' </summary>
<XmlType([Namespace]:="DataObjectV32.Device.AdminSetting.DetailInfo")> _
Public Class CDeviceGeneralInfo

    ''' <summary>
    ''' MarketArea_* are known values for the MarketArea property, but nothing in this class checks
    ''' MarketArea against them; any string is stored as given.
    ''' </summary>
    Public Const MarketArea_Japan As String = "Japan"
    Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
    Public Const MarketArea_Europe As String = "Europe" '20110506

    '2011.09.02 Append Start
    Public Const Fls_Fls1 = "Fls1"
    ''' <summary>
    ''' The Fls_* constants have no As clause, so each takes the String type of its literal; they
    ''' are values for the Fls property, which the setter does not check against this set.
    ''' </summary>
    Public Const Fls_Fls2 = "Fls2"
    Public Const Fls_Fls3 = "Fls3"
    Public Const Fls_Fls4 = "Fls4"
    Public Const Fls_Fls5 = "Fls5"
    Public Const Fls_Fls6 = "Fls6"

    'Fax Market Area
    ''' <summary>Market area : Japan</summary>
    Public Const FaxMarketArea_JP As String = "JP"
    ''' <summary>Market area : Australia</summary>
    Public Const FaxMarketArea_AU As String = "AU"
    ''' <summary>Market area : New Zealand</summary>
    Public Const FaxMarketArea_NZ As String = "NZ"
    ''' <summary>Market area : Eastern Europe</summary>
    Public Const FaxMarketArea_EU As String = "EU"
    ''' <summary>Market area : Germany</summary>
    Public Const FaxMarketArea_DE As String = "DE"
    ''' <summary>Market area : United Kingdom</summary>
    Public Const FaxMarketArea_GB As String = "GB"
    ''' <summary>Market area : France</summary>
    Public Const FaxMarketArea_FR As String = "FR"
    ''' <summary>Market area : Switzerland</summary>
    Public Const FaxMarketArea_CH As String = "CH"
    ''' <summary>Market area : Netherlands</summary>
    Public Const FaxMarketArea_NL As String = "NL"
    ''' <summary>Market area : Belgium</summary>
    Public Const FaxMarketArea_BE As String = "BE"
    ''' <summary>Market area : Austria</summary>
    Public Const FaxMarketArea_AT As String = "AT"
    ''' <summary>Market area : Norway</summary>
    Public Const FaxMarketArea_NO As String = "NO"
    ''' <summary>Market area : Sweden</summary>
    Public Const FaxMarketArea_SE As String = "SE"
    ''' <summary>Market area : Finland</summary>
    Public Const FaxMarketArea_FI As String = "FI"
    ''' <summary>Market area : Ireland</summary>
    Public Const FaxMarketArea_IE As String = "IE"
    ''' <summary>Market area : Denmark</summary>
    Public Const FaxMarketArea_DK As String = "DK"
    ''' <summary>Market area : Italy</summary>
    Public Const FaxMarketArea_IT As String = "IT"
    ''' <summary>Market area : Spain</summary>
    Public Const FaxMarketArea_ES As String = "ES"
    ''' <summary>Market area : Portugal</summary>
    Public Const FaxMarketArea_PT As String = "PT"
    ''' <summary>Market area : Poland</summary>
    Public Const FaxMarketArea_PL As String = "PL"
    ''' <summary>Market area : South Africa</summary>
    Public Const FaxMarketArea_ZA As String = "ZA"
    ''' <summary>Market area : Taiwan</summary>
    Public Const FaxMarketArea_TW As String = "TW"
    ''' <summary>Market area : Saudi Arabia</summary>
    Public Const FaxMarketArea_SA As String = "SA"
    ''' <summary>Market area : PRC</summary>
    Public Const FaxMarketArea_CN As String = "CN"
    ''' <summary>Market area : Malaysia</summary>
    Public Const FaxMarketArea_MY As String = "MY"
    ''' <summary>Market area : Singapore</summary>
    Public Const FaxMarketArea_SG As String = "SG"
    ''' <summary>Market area : Korea</summary>
    Public Const FaxMarketArea_KR As String = "KR"
    ''' <summary>Market area : USA</summary>
    Public Const FaxMarketArea_US As String = "US"
    ''' <summary>Market area : Canada</summary>
    Public Const FaxMarketArea_CA As String = "CA"
    ''' <summary>Market area : Argentina</summary>
    Public Const FaxMarketArea_AR As String = "AR"
    ''' <summary>Market area : Hong Kong</summary>
    Public Const FaxMarketArea_HK As String = "HK"
    ''' <summary>Market area : Other</summary>
    Public Const FaxMarketArea_OT As String = "OT"
    '2011.09.02 Append End

    Private myCompany As String = ""
    ''' <summary>OEM設定(対象商品名)</summary>
    Private myOem As String = ""
    Private myProductName As String = ""
    Private myProductID As String = ""
    Private mySerialNumber As String = ""
    Private myExternalIfMode As String = ""
    ''' <summary>
    ''' The nested objects are created at construction time, so a new or freshly deserialized
    ''' instance never has Nothing here unless a caller assigns it. Copy and Equals call straight
    ''' into these children and rely on that.
    ''' </summary>
    Private myGeneralContact As New CGeneralContact
    Private myUserContanct As New CUserContanct
    Private myTime As New CCommonTime
    Private myGreekEnable As String = ""
    Private myHebrewEnable As String = ""
    Private myMarketArea As String = ""
    ''' <summary>
    ''' FaxMarketArea starts as "OT" rather than empty, so a new instance, or a deserialized one
    ''' whose XML omits this element, reports the "OT" code.
    ''' </summary>
    Private myFaxMarketArea As String = FaxMarketArea_OT
    Private myFls As String = ""
    Private myType8K As String = ""
    Private myType16K As String = ""
    ''' <summary>
    ''' The order of CVersion entries matters: CVersionCollection.Equals compares them by position,
    ''' so the same versions in another order count as different.
    ''' </summary>
    Private myVersionList As New CVersionCollection

    ''' <summary>
    ''' Like every property in this file, the setter stores the value with no trimming, validation
    ''' or change notice; an empty string is the "unset" state for string fields.
    ''' </summary>
    Public Property Company() As String
        Get
            Return myCompany
        End Get
        Set(ByVal value As String)
            myCompany = value
        End Set
    End Property
    Public Property Oem() As String
        Get
            Return myOem
        End Get
        Set(ByVal value As String)
            myOem = value
        End Set
    End Property
    Public Property ProductName() As String
        Get
            Return myProductName
        End Get
        Set(ByVal value As String)
            myProductName = value
        End Set
    End Property
    Public Property ProductID() As String
        Get
            Return myProductID
        End Get
        Set(ByVal value As String)
            myProductID = value
        End Set
    End Property
    Public Property SerialNumber() As String
        Get
            Return mySerialNumber
        End Get
        Set(ByVal value As String)
            mySerialNumber = value
        End Set
    End Property
    Public Property ExternalIfMode() As String
        Get
            Return myExternalIfMode
        End Get
        Set(ByVal value As String)
            myExternalIfMode = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing to an object-typed property is accepted, but Copy and Equals then raise
    ''' NullReferenceException when they reach that child.
    ''' </summary>
    Public Property GeneralContact() As CGeneralContact
        Get
            Return myGeneralContact
        End Get
        Set(ByVal value As CGeneralContact)
            myGeneralContact = value
        End Set
    End Property
    Public Property UserContanct() As CUserContanct
        Get
            Return myUserContanct
        End Get
        Set(ByVal value As CUserContanct)
            myUserContanct = value
        End Set
    End Property
    Public Property Time() As CCommonTime
        Get
            Return myTime
        End Get
        Set(ByVal value As CCommonTime)
            myTime = value
        End Set
    End Property
    Public Property GreekEnable() As String
        Get
            Return myGreekEnable
        End Get
        Set(ByVal value As String)
            myGreekEnable = value
        End Set
    End Property
    Public Property HebrewEnable() As String
        Get
            Return myHebrewEnable
        End Get
        Set(ByVal value As String)
            myHebrewEnable = value
        End Set
    End Property
    Public Property MarketArea() As String
        Get
            Return myMarketArea
        End Get
        Set(ByVal value As String)
            myMarketArea = value
        End Set
    End Property
    ''' <summary>FaxMarket Area 2011.09.02</summary>
    Public Property FaxMarketArea() As String
        Get
            Return myFaxMarketArea
        End Get
        Set(ByVal value As String)
            myFaxMarketArea = value
        End Set
    End Property
    ''' <summary>FLS Version  2011.09.02</summary>
    Public Property Fls() As String
        Get
            Return myFls
        End Get
        Set(ByVal value As String)
            myFls = value
        End Set
    End Property
    Public Property Type8K() As String
        Get
            Return myType8K
        End Get
        Set(ByVal value As String)
            myType8K = value
        End Set
    End Property
    Public Property Type16K() As String
        Get
            Return myType16K
        End Get
        Set(ByVal value As String)
            myType16K = value
        End Set
    End Property
    Public Property VersionList() As CVersionCollection
        Get
            Return myVersionList
        End Get
        Set(ByVal value As CVersionCollection)
            myVersionList = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to rebuild instances; the field
    ''' initializers above run before the serializer fills in properties.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds a new instance field by field: strings are assigned directly because String is
    ''' immutable, while the four object-valued properties are duplicated through their own Copy
    ''' methods. Changing a child of the copy therefore leaves this instance untouched. Any property
    ''' added to the class must also be added here, or copies will silently carry its default.
    ''' </summary>
    Public Function Copy() As CDeviceGeneralInfo
        Dim objInfo As New CDeviceGeneralInfo
        With objInfo
            .Company = Me.Company
            .Oem = Me.Oem
            .ProductName = Me.ProductName
            .ProductID = Me.ProductID
            .SerialNumber = Me.SerialNumber
            .ExternalIfMode = Me.ExternalIfMode
            ' Each nested Copy is called on the current child, so a child set to Nothing raises
            ' NullReferenceException here.
            .GeneralContact = Me.GeneralContact.Copy
            .UserContanct = Me.UserContanct.Copy
            .Time = Me.Time.Copy
            .GreekEnable = Me.GreekEnable
            .HebrewEnable = Me.HebrewEnable
            .MarketArea = Me.MarketArea
            .FaxMarketArea = Me.FaxMarketArea
            .Fls = Me.Fls
            .Type8K = Me.Type8K
            .Type16K = Me.Type16K
            .VersionList = Me.VersionList.Copy
        End With
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Compares field by field in declaration order and returns False at the first difference;
    ''' String.Equals is ordinal, so "Japan" and "japan" differ. The argument is read through With,
    ''' so passing Nothing raises NullReferenceException on the first property access rather than
    ''' returning False. This is an overload taking CDeviceGeneralInfo, not an override of
    ''' Object.Equals, so collections and Object-typed calls keep reference equality.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
        With objInfo
            ' Calling Equals on Me's value means a Nothing in this instance throws, while a
            ' Nothing on the argument's side just gives False.
            If Me.Company.Equals(.Company) = False Then
                Equals = False
            ElseIf Me.Oem.Equals(.Oem) = False Then
                Equals = False
            ElseIf Me.ProductName.Equals(.ProductName) = False Then
                Equals = False
            ElseIf Me.ProductID.Equals(.ProductID) = False Then
                Equals = False
            ElseIf Me.SerialNumber.Equals(.SerialNumber) = False Then
                Equals = False
            ElseIf Me.ExternalIfMode.Equals(.ExternalIfMode) = False Then
                Equals = False
            ElseIf Me.GeneralContact.Equals(.GeneralContact) = False Then
                Equals = False
            ElseIf Me.UserContanct.Equals(.UserContanct) = False Then
                Equals = False
            ElseIf Me.Time.Equals(.Time) = False Then
                Equals = False
            ElseIf Me.GreekEnable.Equals(.GreekEnable) = False Then
                Equals = False
            ElseIf Me.HebrewEnable.Equals(.HebrewEnable) = False Then
                Equals = False
            ElseIf Me.MarketArea.Equals(.MarketArea) = False Then
                Equals = False
            ElseIf Me.FaxMarketArea.Equals(.FaxMarketArea) = False Then
                Equals = False
            ElseIf Me.Fls.Equals(.Fls) = False Then
                Equals = False
            ElseIf Me.Type8K.Equals(.Type8K) = False Then
                Equals = False
            ElseIf Me.Type16K.Equals(.Type16K) = False Then
                Equals = False
            ElseIf Me.VersionList.Equals(.VersionList) = False Then
                Equals = False
            Else
                ' Reached only when all sixteen compared properties match, including the deep
                ' comparisons of both contacts, the time and the version list.
                Equals = True
            End If
        End With

    End Function

End Class
    
''' <summary>
''' Contact and web-link strings for the device; all ten fields are strings that start empty, so
''' Copy and Equals need no nested calls.
''' </summary>
<XmlType([Namespace]:="DataObjectV32.Device.AdminSetting.DetailInfo")> _
Public Class CGeneralContact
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

    Public Property SiteName() As String
        Get
            Return mySiteName
        End Get
        Set(ByVal value As String)
            mySiteName = value
        End Set
    End Property
    Public Property Info() As String
        Get
            Return myInfo
        End Get
        Set(ByVal value As String)
            myInfo = value
        End Set
    End Property
    Public Property ProductHelpUrl() As String
        Get
            Return myProductHelpUrl
        End Get
        Set(ByVal value As String)
            myProductHelpUrl = value
        End Set
    End Property
    Public Property CorpUrl() As String
        Get
            Return myCorpUrl
        End Get
        Set(ByVal value As String)
            myCorpUrl = value
        End Set
    End Property
    Public Property SupplyInfo() As String
        Get
            Return mySupplyInfo
        End Get
        Set(ByVal value As String)
            mySupplyInfo = value
        End Set
    End Property
    Public Property PhoneNumber() As String
        Get
            Return myPhoneNumber
        End Get
        Set(ByVal value As String)
            myPhoneNumber = value
        End Set
    End Property
    Public Property EmailAddress() As String
        Get
            Return myEmailAddress
        End Get
        Set(ByVal value As String)
            myEmailAddress = value
        End Set
    End Property
    Public Property UtilityLink() As String
        Get
            Return myUtilityLink
        End Get
        Set(ByVal value As String)
            myUtilityLink = value
        End Set
    End Property
    Public Property OnlineHelpUrl() As String
        Get
            Return myOnlineHelpUrl
        End Get
        Set(ByVal value As String)
            myOnlineHelpUrl = value
        End Set
    End Property
    Public Property DriverUrl() As String
        Get
            Return myDriverUrl
        End Get
        Set(ByVal value As String)
            myDriverUrl = value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A field-by-field copy; since every field is a String, sharing the references gives the same
    ''' result as a deep copy.
    ''' </summary>
    Public Function Copy() As CGeneralContact
        Dim objInfo As New CGeneralContact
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
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison of all ten strings in declaration order, stopping at the
    ''' first mismatch; a Nothing argument raises NullReferenceException instead of returning False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
        With objInfo
            If Me.SiteName.Equals(.SiteName) = False Then
                Equals = False
            ElseIf Me.Info.Equals(.Info) = False Then
                Equals = False
            ElseIf Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False Then
                Equals = False
            ElseIf Me.CorpUrl.Equals(.CorpUrl) = False Then
                Equals = False
            ElseIf Me.SupplyInfo.Equals(.SupplyInfo) = False Then
                Equals = False
            ElseIf Me.PhoneNumber.Equals(.PhoneNumber) = False Then
                Equals = False
            ElseIf Me.EmailAddress.Equals(.EmailAddress) = False Then
                Equals = False
            ElseIf Me.UtilityLink.Equals(.UtilityLink) = False Then
                Equals = False
            ElseIf Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then
                Equals = False
            ElseIf Me.DriverUrl.Equals(.DriverUrl) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class

''' <summary>
''' Records the device's loading options: six option objects from the Parameter namespace plus five
''' strings. Copy and Equals delegate to the option objects' own Copy and Equals methods.
''' </summary>
<XmlType([Namespace]:="DataObjectV32.Device.AdminSetting.DetailInfo")> _
Public Class CLoadingOption

    ''' <summary>
    ''' The six Parameter objects are created eagerly so Copy and Equals can call into them at once;
    ''' replacing one with Nothing makes both methods throw.
    ''' </summary>
    Private myHdd As New Parameter.CHdd
    Private myMemory As New Parameter.CMemory
    Private myDuplex As New Parameter.CDuplex
    Private myAdf As New Parameter.CAdf
    Private myInputUnit As New Parameter.CInputUnit
    Private myOutputUnit As New Parameter.COutputUnit
    Private myKmrds As String = ""
    Private myExternalTrackManagementDevice As String = ""
    Private myKeyCounter As String = ""
    Private myCardAuthenticationDevice As String = ""
    Private myBiometricAuthenticationDevice As String = ""

    Public Property Hdd() As Parameter.CHdd
        Get
            Return myHdd
        End Get
        Set(ByVal value As Parameter.CHdd)
            myHdd = value
        End Set
    End Property
    Public Property Memory() As Parameter.CMemory
        Get
            Return myMemory
        End Get
        Set(ByVal value As Parameter.CMemory)
            myMemory = value
        End Set
    End Property
    Public Property Duplex() As Parameter.CDuplex
        Get
            Return myDuplex
        End Get
        Set(ByVal value As Parameter.CDuplex)
            myDuplex = value
        End Set
    End Property
    Public Property Adf() As Parameter.CAdf
        Get
            Return myAdf
        End Get
        Set(ByVal value As Parameter.CAdf)
            myAdf = value
        End Set
    End Property
    Public Property InputUnit() As Parameter.CInputUnit
        Get
            Return myInputUnit
        End Get
        Set(ByVal value As Parameter.CInputUnit)
            myInputUnit = value
        End Set
    End Property
    Public Property OutputUnit() As Parameter.COutputUnit
        Get
            Return myOutputUnit
        End Get
        Set(ByVal value As Parameter.COutputUnit)
            myOutputUnit = value
        End Set
    End Property
    Public Property Kmrds() As String
        Get
            Return myKmrds
        End Get
        Set(ByVal value As String)
            myKmrds = value
        End Set
    End Property
    Public Property ExternalTrackManagementDevice() As String
        Get
            Return myExternalTrackManagementDevice
        End Get
        Set(ByVal value As String)
            myExternalTrackManagementDevice = value
        End Set
    End Property
    Public Property KeyCounter() As String
        Get
            Return myKeyCounter
        End Get
        Set(ByVal value As String)
            myKeyCounter = value
        End Set
    End Property
    Public Property CardAuthenticationDevice() As String
        Get
            Return myCardAuthenticationDevice
        End Get
        Set(ByVal value As String)
            myCardAuthenticationDevice = value
        End Set
    End Property
    Public Property BiometricAuthenticationDevice() As String
        Get
            Return myBiometricAuthenticationDevice
        End Get
        Set(ByVal value As String)
            myBiometricAuthenticationDevice = value
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Function Copy() As CLoadingOption
        Dim objInfo As New CLoadingOption
        With objInfo
            ' Option objects are copied through their own Copy, so the new CLoadingOption does not
            ' share them with this one.
            .Hdd = Me.Hdd.Copy
            .Memory = Me.Memory.Copy
            .Duplex = Me.Duplex.Copy
            .Adf = Me.Adf.Copy
            .InputUnit = Me.InputUnit.Copy
            .OutputUnit = Me.OutputUnit.Copy
            .Kmrds = Me.Kmrds
            .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
            .KeyCounter = Me.KeyCounter
            .CardAuthenticationDevice = Me.CardAuthenticationDevice
            .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
        End With
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Checks the six option objects first, then the five strings, and returns False at the first
    ''' mismatch; string fields use ordinal comparison.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
        With objInfo
            If Me.Hdd.Equals(.Hdd) = False Then
                Equals = False
            ElseIf Me.Memory.Equals(.Memory) = False Then
                Equals = False
            ElseIf Me.Duplex.Equals(.Duplex) = False Then
                Equals = False
            ElseIf Me.Adf.Equals(.Adf) = False Then
                Equals = False
            ElseIf Me.InputUnit.Equals(.InputUnit) = False Then
                Equals = False
            ElseIf Me.OutputUnit.Equals(.OutputUnit) = False Then
                Equals = False
            ElseIf Me.Kmrds.Equals(.Kmrds) = False Then
                Equals = False
            ElseIf Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then
                Equals = False
            ElseIf Me.KeyCounter.Equals(.KeyCounter) = False Then
                Equals = False
            ElseIf Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then
                Equals = False
            ElseIf Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function

End Class

''' <summary>
''' Lists which functions the device supports. Each one is stored as a string for XML, with an
''' XmlIgnore Boolean view beside it. Two conversion schemes are in use: the first seven views use
''' VB string/Boolean conversion, while IpAddressFax and UsbHostBoard use the "On"/"Off" constants.
''' </summary>
<XmlType([Namespace]:="DataObjectV32.Device.AdminSetting.DetailInfo")> _
Public Class CSupportFunction
    ''' <summary>
    ''' Copy, Print, Scan, Fax and Fax2 start empty, and an empty string cannot be converted to
    ''' Boolean, so their IsSupport views throw until a value such as "True" is stored.
    ''' </summary>
    Private myCopy As String = ""            'Copy
    Private myPrint As String = ""           'Printer
    Private myScan As String = ""            'Scanner
    Private myFax As String = ""             'Fax
    Private myFax2 As String = ""            'Fax2
    ''' <summary>
    ''' False is converted implicitly to its string form, so this field and myIfax start as "False",
    ''' and their Boolean views read False on a new instance.
    ''' </summary>
    Private mySipAdapter As String = False          'SIP Adapter
    Private myIfax As String = False   '"IFAX"
    ''' <summary>
    ''' These two fields start at "Off", so their Boolean views read False on a new instance; the
    ''' constants below are usable here because VB constants resolve regardless of declaration
    ''' order.
    ''' </summary>
    Private myIpAddressFax As String = FUNC_STAUS_OFF   'IP Address Fax '111209 start
    Private myUsbHostBoard As String = FUNC_STAUS_OFF   'USB Host Board(NFC)

    ''' <summary>On</summary>
    Private Const FUNC_STAUS_ON As String = "On"
    ''' <summary>Off</summary>
    Private Const FUNC_STAUS_OFF As String = "Off"
    '111209 end

    Public Property CopyInfo() As String
        Get
            ' The property is named CopyInfo because a property named Copy would clash with the
            ' Copy function in this class; the XML element therefore also carries the CopyInfo
            ' name.
            Return myCopy
        End Get
        Set(ByVal Value As String)
            myCopy = Value
        End Set
    End Property

    Public Property Print() As String
        Get
            Return myPrint
        End Get
        Set(ByVal Value As String)
            myPrint = Value
        End Set
    End Property

    Public Property Scan() As String
        Get
            Return myScan
        End Get
        Set(ByVal Value As String)
            myScan = Value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return myFax
        End Get
        Set(ByVal Value As String)
            myFax = Value
        End Set
    End Property

    Public Property Fax2() As String
        Get
            Return myFax2
        End Get
        Set(ByVal Value As String)
            myFax2 = Value
        End Set
    End Property

    Public Property SipAdapter() As String
        Get
            Return mySipAdapter
        End Get
        Set(ByVal Value As String)
            mySipAdapter = Value
        End Set
    End Property

    Public Property Ifax() As String
        Get
            Return myIfax
        End Get
        Set(ByVal Value As String)
            myIfax = Value
        End Set
    End Property
    Public Property IpAddressFax() As String
        Get
            Return myIpAddressFax
        End Get
        Set(ByVal Value As String)
            myIpAddressFax = Value
        End Set
    End Property
    Public Property UsbHostBoard() As String
        Get
            Return myUsbHostBoard
        End Get
        Set(ByVal Value As String)
            myUsbHostBoard = Value
        End Set
    End Property
    Public Sub New()

    End Sub

    ''' <summary>
    ''' All fields are strings, so the copy assigns them directly and the result shares nothing
    ''' mutable with the source.
    ''' </summary>
    Public Function Copy() As CSupportFunction
        Dim objInfo As New CSupportFunction
        With objInfo
            .CopyInfo = Me.CopyInfo
            .Print = Me.Print
            .Scan = Me.Scan
            .Fax = Me.Fax
            .Fax2 = Me.Fax2
            .SipAdapter = Me.SipAdapter
            .Ifax = Me.Ifax
            .IpAddressFax = Me.IpAddressFax
            .UsbHostBoard = Me.UsbHostBoard
        End With
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Compares the stored strings, not their Boolean meaning: "True" against "true", or "On"
    ''' against "Yes", counts as different even though the IsSupport views agree.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
        With objInfo
            If Me.CopyInfo.Equals(.CopyInfo) = False Then
                Equals = False
            ElseIf Me.Print.Equals(.Print) = False Then
                Equals = False
            ElseIf Me.Scan.Equals(.Scan) = False Then
                Equals = False
            ElseIf Me.Fax.Equals(.Fax) = False Then
                Equals = False
            ElseIf Me.Fax2.Equals(.Fax2) = False Then
                Equals = False
            ElseIf Me.SipAdapter.Equals(.SipAdapter) = False Then
                Equals = False
            ElseIf Me.Ifax.Equals(.Ifax) = False Then
                Equals = False
            ElseIf Me.IpAddressFax.Equals(.IpAddressFax) = False Then
                Equals = False
            ElseIf Me.UsbHostBoard.Equals(.UsbHostBoard) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function

    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML, so only the string form in myCopy is
    ''' serialized and the element is not written twice.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportCopy() As Boolean
        Get
            ' VB's String-to-Boolean conversion accepts "True"/"False" in any letter case and
            ' numeric text, e.g. "0" gives False and "1" or "-1" gives True; empty or other text
            ' raises InvalidCastException.
            Return CType(myCopy, Boolean)
        End Get
        Set(ByVal value As Boolean)
            ' Writing through this view stores "True" or "False", which the getter converts back
            ' without loss.
            myCopy = CType(value, String)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSupportPrint() As Boolean
        Get
            Return CType(myPrint, Boolean)
        End Get
        Set(ByVal value As Boolean)
            myPrint = CType(value, String)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSupportScan() As Boolean
        Get
            Return CType(myScan, Boolean)
        End Get
        Set(ByVal value As Boolean)
            myScan = CType(value, String)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSupportFax() As Boolean
        Get
            Return CType(myFax, Boolean)
        End Get
        Set(ByVal value As Boolean)
            myFax = CType(value, String)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSupportFax2nd() As Boolean
        Get
            Return CType(myFax2, Boolean)
        End Get
        Set(ByVal value As Boolean)
            myFax2 = CType(value, String)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSupportSipAdapter() As Boolean
        Get
            Return CType(mySipAdapter, Boolean)
        End Get
        Set(ByVal value As Boolean)
            mySipAdapter = CType(value, String)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsSupportIfax() As Boolean
        Get
            Return CType(myIfax, Boolean)
        End Get
        Set(ByVal value As Boolean)
            myIfax = CType(value, String)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the views above, this one never throws: only the exact string "Off" gives False, and
    ''' every other value, including "", "False" or "0", gives True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportIpAddressFax() As Boolean
        Get
            'If the value "Off" then return false, otherwise the other values are always return true. 
            If myIpAddressFax = FUNC_STAUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter writes only the two constants, so a value set through this view is always
            ' "On" or "Off" even if the raw property held something else before.
            If value Then
                myIpAddressFax = FUNC_STAUS_ON
            Else
                myIpAddressFax = FUNC_STAUS_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same On/Off scheme as IsSupportIpAddressFax: only "Off" reads as False, and setting stores
    ''' "On" or "Off".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSupportUsbHostBoard() As Boolean
        Get
            'If the value "Off" then return false, otherwise the other values are always return true. 
            If myUsbHostBoard = FUNC_STAUS_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myUsbHostBoard = FUNC_STAUS_ON
            Else
                myUsbHostBoard = FUNC_STAUS_OFF
            End If
        End Set
    End Property
End Class

''' <summary>
''' Holds the user-entered contact details as four strings, each starting empty.
''' </summary>
<XmlType([Namespace]:="DataObjectV32.Device.AdminSetting.DetailInfo")> _
Public Class CUserContanct
    Private myContact As String = ""
    Private myName As String = ""
    Private myLocation As String = ""
    Private myInternalNumber As String = ""

    Public Property Contact() As String
        Get
            Return myContact
        End Get
        Set(ByVal value As String)
            myContact = value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property
    Public Property Location() As String
        Get
            Return myLocation
        End Get
        Set(ByVal value As String)
            myLocation = value
        End Set
    End Property
    Public Property InternalNumber() As String
        Get
            Return myInternalNumber
        End Get
        Set(ByVal value As String)
            myInternalNumber = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Function Copy() As CUserContanct
        Dim objInfo As New CUserContanct
        With objInfo
            .Contact = Me.Contact
            .Name = Me.Name
            .Location = Me.Location
            .InternalNumber = Me.InternalNumber
        End With
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison of the four strings in order; passing Nothing raises
    ''' NullReferenceException on the first field.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
        With objInfo
            If Me.Contact.Equals(.Contact) = False Then
                Equals = False
            ElseIf Me.Name.Equals(.Name) = False Then
                Equals = False
            ElseIf Me.Location.Equals(.Location) = False Then
                Equals = False
            ElseIf Me.InternalNumber.Equals(.InternalNumber) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class

''' <summary>
''' One named version entry made of two strings; CVersionCollection holds these.
''' </summary>
<XmlType([Namespace]:="DataObjectV32.Device.AdminSetting.DetailInfo")> _
Public Class CVersion
    Private myName As String = ""
    Private myCode As String = ""

    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property
    Public Property Code() As String
        Get
            Return myCode
        End Get
        Set(ByVal value As String)
            myCode = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Function Copy() As CVersion
        Dim objInfo As New CVersion
        With objInfo
            .Name = Me.Name
            .Code = Me.Code
        End With
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Equal only when both Name and Code match ordinally. As an overload, not an override of
    ''' Object.Equals, it is not used by the collection's IndexOf, Contains or Remove.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVersion) As Boolean
        With objInfo
            If Me.Name.Equals(.Name) = False Then
                Equals = False
            ElseIf Me.Code.Equals(.Code) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class

''' <summary>
''' A strongly typed list of CVersion built on CollectionBase; the typed members cast to and from
''' the underlying IList. Through CollectionBase, adding or inserting Nothing raises
''' ArgumentNullException.
''' </summary>
<XmlType([Namespace]:="DataObjectV32.Device.AdminSetting.DetailInfo")> _
Public Class CVersionCollection
    Inherits CollectionBase

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The getter casts the stored object back to CVersion; an index outside 0 to Count-1 raises
    ''' ArgumentOutOfRangeException from the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CVersion
        Get
            Return CType(List(index), CVersion)
        End Get
        Set(ByVal Value As CVersion)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the zero-based position of the new entry, e.g. 2 when the list already held two
    ''' items.
    ''' </summary>
    Public Function Add(ByVal value As CVersion) As Integer
        Add = List.Add(value)
    End Function

    ''' <summary>
    ''' The search uses Object.Equals, which CVersion does not override, so it matches the same
    ''' instance only: a Copy of an element with identical Name and Code returns -1. Contains and
    ''' Remove below behave the same way.
    ''' </summary>
    Public Function IndexOf(ByVal value As CVersion) As Integer
        IndexOf = List.IndexOf(value)
    End Function

    ''' <summary>
    ''' index may range from 0 to Count; inserting at Count appends, and anything outside that range
    ''' raises ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Matches by reference like IndexOf; through CollectionBase, removing an entry that is not in
    ''' the list raises ArgumentException rather than being ignored.
    ''' </summary>
    Public Sub Remove(ByVal value As CVersion)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CVersion) As Boolean
        Contains = List.Contains(value)
    End Function

    ''' <summary>
    ''' Builds a new collection holding a Copy of each entry in the same order, so editing a
    ''' CVersion in the copy does not affect this list.
    ''' </summary>
    Public Function Copy() As CVersionCollection
        Dim objInfo As New CVersionCollection
        Dim i As Integer
        For i = 0 To Me.Count - 1
            objInfo.Add(Me(i).Copy)
        Next
        Copy = objInfo
    End Function

    ''' <summary>
    ''' Unlike the other Equals methods in this file, a Nothing argument returns False here rather
    ''' than throwing. Lists with different counts are unequal straight away; otherwise entries are
    ''' compared pairwise by position, so [A, B] and [B, A] are not equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
        If objInfo Is Nothing Then
            Equals = False
        ElseIf objInfo.Count <> Me.Count Then
            Equals = False
        Else
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Item returns CVersion, so this calls the typed CVersion.Equals and compares Name
                ' and Code values, not references; the loop leaves at the first unequal pair.
                If (objInfo.Item(i).Equals(Me.Item(i))) = False Then
                    Equals = False
                    Exit Function
                End If
            Next
            Equals = True
        End If
    End Function
End Class

End Namespace
