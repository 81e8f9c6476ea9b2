Namespace AdminSetting.DetailInfo
''' <summary>
''' General device details with nested contacts, time and a version list. This XML namespace is
''' separate from the Visual Basic namespace, so changing the string changes the serialized
''' contract.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
Public Class CDeviceGeneralInfo

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Strings start as "" rather than Nothing. XmlSerializer writes an empty element for ""
        ' but omits Nothing, and Copy and Equals call members of these strings.
        myCompany = ""          ' Available maximum length is 50 byte.
        myOem = ""              ' Available maximum length is 50 byte.
        myProductName = ""      ' Available maximum length is 50 byte.
        myProductID = ""        ' Available maximum length is 50 byte.
        mySerialNumber = ""     ' Available maximum length is 50 byte.
        myExternalIfMode = ""   ' Available maximum length is 50 byte.
        ' Nested objects are created here because Copy and Equals call members of them.
        ' XmlSerializer also uses this constructor, so elements absent from the XML keep these
        ' defaults.
        myGeneralContact = New CGeneralContact
        myUserContanct = New CUserContanct
        myTime = New Device.Common.CCommonTime
        ' Language
        myGreekEnable = ""      ' Available maximum length is 50 byte.
        myHebrewEnable = ""     ' Available maximum length is 50 byte.
        myMarketArea = ""       ' Available maximum length is 50 byte.
        myFls = ""              ' Available maximum length is 50 byte.
        myType8K = ""           ' Available maximum length is 50 byte.
        myType16K = ""          ' Available maximum length is 50 byte.
        ' An empty list, not Nothing, so Copy and Equals work before any versions are added.
        myVersionList = New CVersionCollection

    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CDeviceGeneralInfo class
    ''' </summary>
    ''' <returns>An instance of CDeviceGeneralInfo class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceGeneralInfo

        ' Deep copy: nested objects and the version list are copied through their own Copy, and
        ' strings are assigned directly.
        Dim retInfo As New CDeviceGeneralInfo
        With retInfo

            .Company = Me.Company
            .Oem = Me.Oem
            .ProductName = Me.ProductName
            .ProductID = Me.ProductID
            .SerialNumber = Me.SerialNumber
            .ExternalIfMode = Me.ExternalIfMode
            ' GeneralContact, UserContanct, Time and VersionList must not be Nothing here, because
            ' Copy is called on each.
            .GeneralContact = Me.GeneralContact.Copy
            .UserContanct = Me.UserContanct.Copy
            .Time = Me.Time.Copy
            .GreekEnable = Me.GreekEnable
            .HebrewEnable = Me.HebrewEnable
            .MarketArea = Me.MarketArea
            .Fls = Me.Fls
            .Type8K = Me.Type8K
            .Type16K = Me.Type16K
            ' The result gets a new list holding copies of each CVersion.
            .VersionList = Me.VersionList.Copy

        End With

        Return retInfo

    End Function
#End Region


#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

        ' objInfo must not be Nothing: the With block reads its members directly, so Nothing
        ' raises NullReferenceException rather than returning False.
        With objInfo

            ' String.Equals is ordinal and case-sensitive. The call is on Me, so each of Me's
            ' string properties must not be Nothing; New sets them all to "".
            If Me.Company.Equals(.Company) = False Then Return False
            If Me.Oem.Equals(.Oem) = False Then Return False
            If Me.ProductName.Equals(.ProductName) = False Then Return False
            If Me.ProductID.Equals(.ProductID) = False Then Return False
            If Me.SerialNumber.Equals(.SerialNumber) = False Then Return False
            If Me.ExternalIfMode.Equals(.ExternalIfMode) = False Then Return False
            ' Delegates to the nested typed Equals, which has the same rule that its argument must
            ' not be Nothing.
            If Me.GeneralContact.Equals(.GeneralContact) = False Then Return False
            If Me.UserContanct.Equals(.UserContanct) = False Then Return False
            If Me.Time.Equals(.Time) = False Then Return False
            ' Language
            If Me.GreekEnable.Equals(.GreekEnable) = False Then Return False
            If Me.HebrewEnable.Equals(.HebrewEnable) = False Then Return False
            If Me.MarketArea.Equals(.MarketArea) = False Then Return False
            If Me.Fls.Equals(.Fls) = False Then Return False
            If Me.Type8K.Equals(.Type8K) = False Then Return False
            If Me.Type16K.Equals(.Type16K) = False Then Return False
            ' Delegates to the collection Equals, which returns False when objInfo.VersionList is
            ' Nothing, but Me.VersionList must be set.
            If Me.VersionList.Equals(.VersionList) = False Then Return False

        End With

        ' Reached only when every field matched. The first mismatch returns at once.
        Return True

    End Function
#End Region

#Region "Property"
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myCompany As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myOem As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myProductName As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myProductID As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private mySerialNumber As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myExternalIfMode As String
    ''' <summary>
    ''' Nested objects are owned by this instance. Copy replaces them with copies, so two copies
    ''' never share them.
    ''' </summary>
    Private myGeneralContact As CGeneralContact
    Private myUserContanct As CUserContanct
    Private myTime As Device.Common.CCommonTime
    ' Language
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myGreekEnable As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myHebrewEnable As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myMarketArea As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myFls As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myType8K As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myType16K As String
    Private myVersionList As CVersionCollection
#End Region
    ' Language
    ''' <summary>Available Value:Japan</summary>   
    Public Const MarketArea_Japan As String = "Japan"
    ''' <summary>Available Value:NorthAmerica</summary>   
    Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
    ''' <summary>Available Value:Europe</summary>   
    Public Const MarketArea_Europe As String = "Europe"
    ''' <summary>Available Value:Fls1</summary>   
    Public Const Fls_Fls1 As String = "Fls1"
    ''' <summary>Available Value:Fls2</summary>   
    Public Const Fls_Fls2 As String = "Fls2"
    ''' <summary>Available Value:Fls3</summary>   
    Public Const Fls_Fls3 As String = "Fls3"
    ''' <summary>Available Value:Fls4</summary>   
    Public Const Fls_Fls4 As String = "Fls4"
    ''' <summary>Available Value:Fls5</summary>   
    Public Const Fls_Fls5 As String = "Fls5"
    ''' <summary>Available Value:Fls6</summary>   
    Public Const Fls_Fls6 As String = "Fls6"

#Region "Property:Company"
    ''' <summary>
    ''' Gets or sets company name
    ''' </summary>
    ''' <value>Company name</value>
    ''' <returns>Company name</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Company() As String
        Get
            Return myCompany
        End Get
        Set(ByVal value As String)
            ' The setter does not check the 50-byte limit, so longer values are stored as given.
            myCompany = value
        End Set
    End Property
#End Region

#Region "Property:Oem"
    ''' <summary>
    ''' Gets or sets OEM identity
    ''' </summary>
    ''' <value>OEM identity</value>
    ''' <returns>OEM identity</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Oem() As String
        Get
            Return myOem
        End Get
        Set(ByVal value As String)
            myOem = value
        End Set
    End Property
#End Region

#Region "Property:ProductName"
    ''' <summary>
    ''' Gets or sets product name
    ''' </summary>
    ''' <value>Product name</value>
    ''' <returns>Product name</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property ProductName() As String
        Get
            Return myProductName
        End Get
        Set(ByVal value As String)
            myProductName = value
        End Set
    End Property
#End Region

#Region "Property:ProductID"
    ''' <summary>
    ''' Gets or sets product ID
    ''' </summary>
    ''' <value>Product ID</value>
    ''' <returns>Product ID</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property ProductID() As String
        Get
            Return myProductID
        End Get
        Set(ByVal value As String)
            myProductID = value
        End Set
    End Property
#End Region

#Region "Property:SerialNumber"
    ''' <summary>
    ''' Gets or sets serial number
    ''' </summary>
    ''' <value>Serial number</value>
    ''' <returns>Serial number</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property SerialNumber() As String
        Get
            Return mySerialNumber
        End Get
        Set(ByVal value As String)
            mySerialNumber = value
        End Set
    End Property
#End Region

#Region "Property:ExternalIfMode"
    ''' <summary>
    ''' Gets or sets external interface mode
    ''' </summary>
    ''' <value>External interface mode</value>
    ''' <returns>External interface mode</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property ExternalIfMode() As String
        Get
            Return myExternalIfMode
        End Get
        Set(ByVal value As String)
            myExternalIfMode = value
        End Set
    End Property
#End Region

#Region "Property:GeneralContact"
    ''' <summary>
    ''' Gets or sets contact settings
    ''' </summary>
    ''' <value>Contact settings</value>
    ''' <returns>Contact settings</returns>
    ''' <remarks></remarks>
    Public Property GeneralContact() As CGeneralContact
        Get
            Return myGeneralContact
        End Get
        Set(ByVal value As CGeneralContact)
            ' Accepts Nothing, but Copy and Equals then raise when they reach this member.
            myGeneralContact = value
        End Set
    End Property
#End Region

#Region "Property:UserContanct"
    ''' <summary>
    ''' Gets or sets maintenance person info
    ''' </summary>
    ''' <value>Maintenance person info</value>
    ''' <returns>Maintenance person info</returns>
    ''' <remarks></remarks>
    Public Property UserContanct() As CUserContanct
        Get
            Return myUserContanct
        End Get
        Set(ByVal value As CUserContanct)
            myUserContanct = value
        End Set
    End Property
#End Region

#Region "Property:Time"
    ''' <summary>
    ''' Gets or sets time info
    ''' </summary>
    ''' <value>Time info</value>
    ''' <returns>Time info</returns>
    ''' <remarks></remarks>
    Public Property Time() As Device.Common.CCommonTime
        Get
            Return myTime
        End Get
        Set(ByVal value As Device.Common.CCommonTime)
            myTime = value
        End Set
    End Property
#End Region

    ' Language
#Region "Property:GreekEnable"
    ''' <summary>
    ''' Gets or sets whether or not greek label is enabled
    ''' </summary>
    ''' <value>Whether or not greek label is enabled</value>
    ''' <returns>Whether or not greek label is enabled</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property GreekEnable() As String
        Get
            Return myGreekEnable
        End Get
        Set(ByVal value As String)
            myGreekEnable = value
        End Set
    End Property
#End Region


#Region "Property:HebrewEnable"
    ''' <summary>
    ''' Gets or sets whether or not hebrew label is enabled
    ''' </summary>
    ''' <value>Whether or not hebrew label is enabled</value>
    ''' <returns>Whether or not hebrew label is enabled</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property HebrewEnable() As String
        Get
            Return myHebrewEnable
        End Get
        Set(ByVal value As String)
            myHebrewEnable = value
        End Set
    End Property
#End Region

#Region "Property:MarketArea"
    ''' <summary>
    ''' Gets or sets marketing area
    ''' </summary>
    ''' <value>MarketArea_Japan or MarketArea_NorthAmerica
    '''        or MarketArea_Europe</value>
    ''' <returns>Marketing area</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property MarketArea() As String
        Get
            Return myMarketArea
        End Get
        Set(ByVal value As String)
            ' Any string is accepted. The MarketArea constants above are not enforced here.
            myMarketArea = value
        End Set
    End Property
#End Region

#Region "Property:Fls"
    ''' <summary>
    ''' Gets or sets fls1
    '''            fls2
    '''            fls3
    '''            fls4
    '''            fls5
    '''            fls6</summary>
    ''' <value>Fls_Fls1 or Fls_Fls2
    '''        or Fls_Fls3 or Fls_Fls4
    '''        or Fls_Fls5 or Fls_Fls6</value>
    ''' <returns>FLS</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Fls() As String
        Get
            Return myFls
        End Get
        Set(ByVal value As String)
            ' Any string is accepted. The Fls constants are not enforced here.
            myFls = value
        End Set
    End Property
#End Region


#Region "Property:Type8K"
    ''' <summary>
    ''' Gets or sets a value for 8K OEM
    ''' </summary>
    ''' <value>An value for 8K OEM</value>
    ''' <returns>An value for 8K OEM</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Type8K() As String
        Get
            Return myType8K
        End Get
        Set(ByVal value As String)
            myType8K = value
        End Set
    End Property
#End Region


#Region "Property:Type16K"
    ''' <summary>
    ''' Gets or sets a value for 16K OEM
    ''' </summary>
    ''' <value>An value for 16K OEM</value>
    ''' <returns>An value for 16K OEM</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Type16K() As String
        Get
            Return myType16K
        End Get
        Set(ByVal value As String)
            myType16K = value
        End Set
    End Property
#End Region

#Region "Property:VersionList"
    ''' <summary>
    ''' Gets or sets a version list
    ''' </summary>
    ''' <value>A value for a version list</value>
    ''' <returns>A value for a version list</returns>
    ''' <remarks></remarks>
    Public Property VersionList() As CVersionCollection
        Get
            Return myVersionList
        End Get
        Set(value As CVersionCollection)
            ' Setting Nothing is accepted, but Copy then raises on VersionList.Copy.
            myVersionList = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Contact and link details. Strings start as "" so Equals can call String.Equals on each without a
''' Nothing check.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
Public Class CGeneralContact

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Site name and info are noted as 80 bytes; the link and contact fields below as 256.
        ' Nothing here enforces either.
        mySiteName = ""             ' Available maximum length is 80 byte.
        myInfo = ""                 ' Available maximum length is 80 byte.
        myProductHelpUrl = ""       ' Available maximum length is 256 byte.
        myCorpUrl = ""              ' Available maximum length is 256 byte.
        mySupplyInfo = ""           ' Available maximum length is 256 byte.
        myPhoneNumber = ""          ' Available maximum length is 256 byte.
        myEmailAddress = ""         ' Available maximum length is 256 byte.
        myUtilityLink = ""          ' Available maximum length is 256 byte.
        myOnlineHelpUrl = ""        ' Available maximum length is 256 byte.
        myDriverUrl = ""            ' Available maximum length is 256 byte.
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CGeneralContact class
    ''' </summary>
    ''' <returns>An instance of CGeneralContact class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CGeneralContact

        ' Every member is a string, so assigning them makes an independent copy.
        Dim retInfo As New CGeneralContact

        With retInfo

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

        Return retInfo
    End Function
#End Region


#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean

        ' objInfo must not be Nothing. The comparison stops at the first differing field and is
        ' ordinal and case-sensitive.
        With objInfo

            If Me.SiteName.Equals(.SiteName) = False Then Return False
            If Me.Info.Equals(.Info) = False Then Return False
            If Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False Then Return False
            If Me.CorpUrl.Equals(.CorpUrl) = False Then Return False
            If Me.SupplyInfo.Equals(.SupplyInfo) = False Then Return False
            If Me.PhoneNumber.Equals(.PhoneNumber) = False Then Return False
            If Me.EmailAddress.Equals(.EmailAddress) = False Then Return False
            If Me.UtilityLink.Equals(.UtilityLink) = False Then Return False
            If Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then Return False
            If Me.DriverUrl.Equals(.DriverUrl) = False Then Return False

        End With

        Return True

    End Function
#End Region

#Region "Property"
    ''' <summary>Available maximum length is 80 byte.</summary>
    Private mySiteName As String
    ''' <summary>Available maximum length is 80 byte.</summary>
    Private myInfo As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myProductHelpUrl As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myCorpUrl As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private mySupplyInfo As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myPhoneNumber As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myEmailAddress As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myUtilityLink As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myOnlineHelpUrl As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myDriverUrl As String
#End Region


#Region "Property:SiteName"
    ''' <summary>
    ''' Gets or sets site name
    ''' </summary>
    ''' <value>Site name</value>
    ''' <returns>Site name</returns>
    ''' <remarks>Available maximum length is 80 byte.</remarks>
    Public Property SiteName() As String
        Get
            Return mySiteName
        End Get
        Set(ByVal value As String)
            mySiteName = value
        End Set
    End Property
#End Region


#Region "Property:Info"
    ''' <summary>
    ''' Gets or sets information
    ''' </summary>
    ''' <value>Information</value>
    ''' <returns>Information</returns>
    ''' <remarks>Available maximum length is 80 byte.</remarks>
    Public Property Info() As String
        Get
            Return myInfo
        End Get
        Set(ByVal value As String)
            myInfo = value
        End Set
    End Property
#End Region

#Region "Property:ProductHelpUrl"
    ''' <summary>
    ''' Gets or sets product help url
    ''' </summary>
    ''' <value>Product help url</value>
    ''' <returns>Product help url</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property ProductHelpUrl() As String
        Get
            Return myProductHelpUrl
        End Get
        Set(ByVal value As String)
            myProductHelpUrl = value
        End Set
    End Property
#End Region

#Region "Property:CorpUrl"
    ''' <summary>
    ''' Gets or sets corporation url
    ''' </summary>
    ''' <value>Corporation url</value>
    ''' <returns>Corporation url</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property CorpUrl() As String
        Get
            Return myCorpUrl
        End Get
        Set(ByVal value As String)
            myCorpUrl = value
        End Set
    End Property
#End Region

#Region "Property:SupplyInfo"
    ''' <summary>
    ''' Gets or sets supply information
    ''' </summary>
    ''' <value>Supply information</value>
    ''' <returns>Supply information</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property SupplyInfo() As String
        Get
            Return mySupplyInfo
        End Get
        Set(ByVal value As String)
            mySupplyInfo = value
        End Set
    End Property
#End Region

#Region "Property:PhoneNumber"
    ''' <summary>
    ''' Gets or sets phone number
    ''' </summary>
    ''' <value>Phone number</value>
    ''' <returns>Phone number</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property PhoneNumber() As String
        Get
            Return myPhoneNumber
        End Get
        Set(ByVal value As String)
            myPhoneNumber = value
        End Set
    End Property
#End Region

#Region "Property:EmailAddress"
    ''' <summary>
    ''' Gets or sets e-mail address
    ''' </summary>
    ''' <value>E-mail address</value>
    ''' <returns>E-mail address</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property EmailAddress() As String
        Get
            Return myEmailAddress
        End Get
        Set(ByVal value As String)
            myEmailAddress = value
        End Set
    End Property
#End Region

#Region "Property:UtilityLink"
    ''' <summary>
    ''' Gets or sets utility link
    ''' </summary>
    ''' <value>Utility link</value>
    ''' <returns>Utility link</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property UtilityLink() As String
        Get
            Return myUtilityLink
        End Get
        Set(ByVal value As String)
            myUtilityLink = value
        End Set
    End Property
#End Region

#Region "Property:OnlineHelpUrl"
    ''' <summary>
    ''' Gets or sets online help url
    ''' </summary>
    ''' <value>online help url</value>
    ''' <returns>online help url</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property OnlineHelpUrl() As String
        Get
            Return myOnlineHelpUrl
        End Get
        Set(ByVal value As String)
            myOnlineHelpUrl = value
        End Set
    End Property
#End Region

#Region "Property:DriverUrl"
    ''' <summary>
    ''' Gets or sets driver url
    ''' </summary>
    ''' <value>driver url</value>
    ''' <returns>driver url</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property DriverUrl() As String
        Get
            Return myDriverUrl
        End Get
        Set(ByVal value As String)
            myDriverUrl = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Installed option units and devices. The six option members are nested objects, the rest plain
''' strings.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
Public Class CLoadingOption

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The option objects are created so Copy and Equals can call members of them on a new
        ' instance.
        myHdd = New DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CHdd
        myMemory = New DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CMemory
        myDuplex = New DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CDuplex
        myAdf = New DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CAdf
        myInputUnit = New DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CInputUnit
        myOutputUnit = New DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.COutputUnit
        myKmrds = ""                            ' Available maximum length is 50 byte.
        myExternalTrackManagementDevice = ""    ' Available maximum length is 50 byte.
        myKeyCounter = ""                       ' Available maximum length is 50 byte.
        myCardAuthenticationDevice = ""         ' Available maximum length is 50 byte.
        myBiometricAuthenticationDevice = ""    ' Available maximum length is 50 byte.
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CLoadingOption class
    ''' </summary>
    ''' <returns>An instance of CLoadingOption class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CLoadingOption

        ' Each nested option is copied through its own Copy, so they must not be Nothing.
        Dim retInfo As New CLoadingOption
        With retInfo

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

        Return retInfo

    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean

        ' objInfo must not be Nothing. Nested options are compared by their own typed Equals,
        ' strings ordinally.
        With objInfo

            If Me.Hdd.Equals(.Hdd) = False Then Return False
            If Me.Memory.Equals(.Memory) = False Then Return False
            If Me.Duplex.Equals(.Duplex) = False Then Return False
            If Me.Adf.Equals(.Adf) = False Then Return False
            If Me.InputUnit.Equals(.InputUnit) = False Then Return False
            If Me.OutputUnit.Equals(.OutputUnit) = False Then Return False
            If Me.Kmrds.Equals(.Kmrds) = False Then Return False
            If Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then Return False
            If Me.KeyCounter.Equals(.KeyCounter) = False Then Return False
            If Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then Return False
            If Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then Return False

        End With

        Return True

    End Function
#End Region

#Region "Property"
    Private myHdd As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CHdd
    Private myMemory As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CMemory
    Private myDuplex As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CDuplex
    Private myAdf As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CAdf
    Private myInputUnit As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CInputUnit
    Private myOutputUnit As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.COutputUnit
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myKmrds As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myExternalTrackManagementDevice As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myKeyCounter As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myCardAuthenticationDevice As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myBiometricAuthenticationDevice As String
#End Region

#Region "Property:Hdd"
    ''' <summary>
    ''' Gets or sets HDD Info
    ''' </summary>
    ''' <value>HDD Info</value>
    ''' <returns>HDD Info</returns>
    ''' <remarks></remarks>
    Public Property Hdd() As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CHdd
        Get
            Return myHdd
        End Get
        Set(ByVal value As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CHdd)
            myHdd = value
        End Set
    End Property
#End Region

#Region "Property:Memory"
    ''' <summary>
    ''' Gets or sets memory info
    ''' </summary>
    ''' <value>Memory info</value>
    ''' <returns>Memory info</returns>
    ''' <remarks></remarks>
    Public Property Memory() As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CMemory
        Get
            Return myMemory
        End Get
        Set(ByVal value As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CMemory)
            myMemory = value
        End Set
    End Property
#End Region

#Region "Property:Duplex"
    ''' <summary>
    ''' Gets or sets duplex info
    ''' </summary>
    ''' <value>Duplex info</value>
    ''' <returns>Duplex info</returns>
    ''' <remarks></remarks>
    Public Property Duplex() As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CDuplex
        Get
            Return myDuplex
        End Get
        Set(ByVal value As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CDuplex)
            myDuplex = value
        End Set
    End Property
#End Region

#Region "Property:Adf"
    ''' <summary>
    ''' Gets or sets ADF info
    ''' </summary>
    ''' <value>ADF info</value>
    ''' <returns>ADF info</returns>
    ''' <remarks></remarks>
    Public Property Adf() As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CAdf
        Get
            Return myAdf
        End Get
        Set(ByVal value As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CAdf)
            myAdf = value
        End Set
    End Property
#End Region

#Region "Property:InputUnit"
    ''' <summary>
    ''' Gets or sets input unit info
    ''' </summary>
    ''' <value>Input unit info</value>
    ''' <returns>Input unit info</returns>
    ''' <remarks></remarks>
    Public Property InputUnit() As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CInputUnit
        Get
            Return myInputUnit
        End Get
        Set(ByVal value As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.CInputUnit)
            myInputUnit = value
        End Set
    End Property
#End Region

#Region "Property:OutputUnit"
    ''' <summary>
    ''' Gets or sets output unit Info
    ''' </summary>
    ''' <value>Output unit info</value>
    ''' <returns>Output unit info</returns>
    ''' <remarks></remarks>
    Public Property OutputUnit() As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.COutputUnit
        Get
            Return myOutputUnit
        End Get
        Set(ByVal value As DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter.COutputUnit)
            myOutputUnit = value
        End Set
    End Property
#End Region

#Region "Property:Kmrds"
    ''' <summary>
    ''' Gets or sets Kmrds info
    ''' </summary>
    ''' <value>Kmrds info</value>
    ''' <returns>Kmrds info</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Kmrds() As String
        Get
            Return myKmrds
        End Get
        Set(ByVal value As String)
            myKmrds = value
        End Set
    End Property
#End Region


#Region "Property:ExternalTrackManagementDevice"
    ''' <summary>
    ''' Gets or sets external track management device
    ''' </summary>
    ''' <value>External track management device</value>
    ''' <returns>External track management device</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property ExternalTrackManagementDevice() As String
        Get
            Return myExternalTrackManagementDevice
        End Get
        Set(ByVal value As String)
            myExternalTrackManagementDevice = value
        End Set
    End Property
#End Region

#Region "Property:KeyCounter"
    ''' <summary>
    ''' Gets or sets key counter 
    ''' </summary>
    ''' <value>key counter</value>
    ''' <returns>key counter</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property KeyCounter() As String
        Get
            Return myKeyCounter
        End Get
        Set(ByVal value As String)
            myKeyCounter = value
        End Set
    End Property
#End Region

#Region "Property:CardAuthenticationDevice"
    ''' <summary>
    ''' Gets or sets card authentication device
    ''' </summary>
    ''' <value>card authentication device</value>
    ''' <returns>card authentication device</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property CardAuthenticationDevice() As String
        Get
            Return myCardAuthenticationDevice
        End Get
        Set(ByVal value As String)
            myCardAuthenticationDevice = value
        End Set
    End Property
#End Region


#Region "Property:BiometricAuthenticationDevice"
    ''' <summary>
    ''' Gets or sets biometric authentication device
    ''' </summary>
    ''' <value>biometric authentication device</value>
    ''' <returns>biometric authentication device</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property BiometricAuthenticationDevice() As String
        Get
            Return myBiometricAuthenticationDevice
        End Get
        Set(ByVal value As String)
            myBiometricAuthenticationDevice = value
        End Set
    End Property
#End Region

#Region "Bulk maintenance (004)"
    ''' <summary>The card kinds the device's card reader may read.</summary>
    Public Property EnableCardType() As New Parameter.CEnableCardTypeOption
#End Region

End Class

''' <summary>
''' Supported functions of the device, each held as a string so it serializes as text. The IsSupport
''' properties are XmlIgnore Boolean views over the same fields.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
Public Class CSupportFunction

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The string properties start as "". The Boolean views over them need convertible text
        ' before they can be read.
        myCopy = ""             ' Available maximum length is 50 byte.
        myPrint = ""            ' Available maximum length is 50 byte.
        myScan = ""             ' Available maximum length is 50 byte.
        myFax = ""              ' Available maximum length is 50 byte.
        myFax2 = ""             ' Available maximum length is 50 byte.
        ' The Boolean False is stored as the string "False", so SipAdapter starts as "False" while
        ' Copy, Print, Scan and Fax start empty.
        mySipAdapter = False    ' Available maximum length is 50 byte.
        ' Starts as the text "False", the same as SipAdapter.
        myIfax = False          ' Available maximum length is 50 byte.
        ' Starts as "Off", the one value IsSupportIpAddressFax reads as False.
        myIpAddressFax = "Off"  ' Available maximum length is 50 byte.
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CSupportFunction class
    ''' </summary>
    ''' <returns>An instance of CSupportFunction class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSupportFunction
        Dim retInfo As New CSupportFunction
        With retInfo
            ' The property is CopyInfo, not Copy, because Copy is already this class's method. Its
            ' XML element name is CopyInfo.
            .CopyInfo = Me.CopyInfo
            .Print = Me.Print
            .Scan = Me.Scan
            .Fax = Me.Fax
            .Fax2 = Me.Fax2
            .SipAdapter = Me.SipAdapter
            .Ifax = Me.Ifax
            .IpAddressFax = Me.IpAddressFax
        End With
        Return retInfo
    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
        ' objInfo must not be Nothing. The string fields are compared, not the Boolean views.
        With objInfo
            If Me.CopyInfo.Equals(.CopyInfo) = False Then Return False
            If Me.Print.Equals(.Print) = False Then Return False
            If Me.Scan.Equals(.Scan) = False Then Return False
            If Me.Fax.Equals(.Fax) = False Then Return False
            If Me.Fax2.Equals(.Fax2) = False Then Return False
            ' These are string comparisons, so "True" and "true" count as different values, even
            ' though both read as True through IsSupportSipAdapter.
            If Me.SipAdapter.Equals(.SipAdapter) = False Then Return False
            If Me.Ifax.Equals(.Ifax) = False Then Return False
            If Me.IpAddressFax.Equals(.IpAddressFax) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Property"
    ''' <summary>
    ''' Each field backs two views: a string property that is serialized, and an XmlIgnore Boolean
    ''' property over the same field. Changing one changes the other.
    ''' </summary>
    Private myCopy As String
    Private myPrint As String
    Private myScan As String
    Private myFax As String
    Private myFax2 As String
    Private mySipAdapter As String
    Private myIfax As String
    Private myIpAddressFax As String
#End Region

#Region "Property:CopyInfo"
    ''' <summary>
    ''' Gets or sets whether or not copy function is enabled
    ''' </summary>
    ''' <value>Whether or not copy function is enabled</value>
    ''' <returns>Enabled filed 1</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property CopyInfo() As String
        Get
            Return myCopy
        End Get
        Set(ByVal value As String)
            myCopy = value
        End Set
    End Property
#End Region

#Region "Property:Print"
    ''' <summary>
    ''' Gets or sets whether or not print function is enabled
    ''' </summary>
    ''' <value>Whether or not print function is enabled</value>
    ''' <returns>Enabled filed 1</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Print() As String
        Get
            Return myPrint
        End Get
        Set(ByVal value As String)
            myPrint = value
        End Set
    End Property
#End Region

#Region "Property:Scan"
    ''' <summary>
    ''' Gets or sets whether or not scan function is enabled
    ''' </summary>
    ''' <value>Whether or not scan function is enabled</value>
    ''' <returns>Enabled filed 1</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Scan() As String
        Get
            Return myScan
        End Get
        Set(ByVal value As String)
            myScan = value
        End Set
    End Property
#End Region

#Region "Property:Fax"
    ''' <summary>
    ''' Gets or sets whether or not fax function is enabled
    ''' </summary>
    ''' <value>Whether or not fax function is enabled</value>
    ''' <returns>Enabled filed 1</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Fax() As String
        Get
            Return myFax
        End Get
        Set(ByVal value As String)
            myFax = value
        End Set
    End Property
#End Region

#Region "Property:Fax2"
    ''' <summary>
    ''' Gets or sets whether or not fax2 function is enabled
    ''' </summary>
    ''' <value>Whether or not fax2 function is enabled</value>
    ''' <returns>Enabled filed 2</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Fax2() As String
        Get
            Return myFax2
        End Get
        Set(ByVal value As String)
            myFax2 = value
        End Set
    End Property
#End Region

#Region "Property:SipAdapter"
    ''' <summary>
    ''' Gets or sets whether or not Sip adapter function is enabled
    ''' </summary>
    ''' <value>Whether or not Sip adapter function is enabled</value>
    ''' <returns>Enabled filed 1</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property SipAdapter() As String
        Get
            Return mySipAdapter
        End Get
        Set(ByVal value As String)
            mySipAdapter = value
        End Set
    End Property
#End Region

#Region "Property:Ifax"
    ''' <summary>
    ''' Gets or sets whether or not Ifax function is enabled
    ''' </summary>
    ''' <value>Whether or not Ifax function is enabled</value>
    ''' <returns>Enabled filed 3</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Ifax() As String
        Get
            Return myIfax
        End Get
        Set(ByVal value As String)
            myIfax = value
        End Set
    End Property
#End Region

    ' IPアドレスFAX
#Region "Property:IpAddressFax"
    ''' <summary>
    ''' Gets or sets whether or not IpAddressFax function is enabled
    ''' </summary>
    ''' <value>Whether or not IpAddressFax function is enabled</value>
    ''' <returns>Enabled filed 4</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property IpAddressFax() As String
        Get
            Return myIpAddressFax
        End Get
        Set(ByVal value As String)
            myIpAddressFax = value
        End Set
    End Property
#End Region

#Region "Property"
#Region "Property:SupportCopy"
    ''' <summary>
    ''' Gets or sets whether or not copy function is enabled
    ''' </summary>
    ''' <value>Whether or not copy function is enabled</value>
    ''' <returns>Whether or not copy function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportCopy() As Boolean
        Get
            ' Reads the same string field that CopyInfo serializes, converted to Boolean by Visual
            ' Basic's implicit rules (this needs Option Strict Off). The stored text must convert:
            ' "True", "False" or a number such as "0" do.
            Return myCopy
        End Get
        Set(ByVal value As Boolean)
            ' Writes "True" or "False" as text into the field behind CopyInfo. The XML and Equals
            ' therefore see that text, not a Boolean.
            myCopy = value
        End Set
    End Property
#End Region

#Region "Property:SupportPrint"
    ''' <summary>
    ''' Gets or sets whether or not print function is enabled
    ''' </summary>
    ''' <value>Whether or not print function is enabled</value>
    ''' <returns>Whether or not print function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportPrint() As Boolean
        Get
            Return myPrint
        End Get
        Set(ByVal value As Boolean)
            myPrint = value
        End Set
    End Property
#End Region

#Region "Property:SupportScan"
    ''' <summary>
    ''' Gets or sets whether or not scan function is enabled
    ''' </summary>
    ''' <value>Whether or not scan function is enabled</value>
    ''' <returns>Whether or not scan function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportScan() As Boolean
        Get
            Return myScan
        End Get
        Set(ByVal value As Boolean)
            myScan = value
        End Set
    End Property
#End Region

#Region "Property:SupportFax"
    ''' <summary>
    ''' Gets or sets whether or not fax function is enabled
    ''' </summary>
    ''' <value>Whether or not fax function is enabled</value>
    ''' <returns>Whether or not fax function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportFax() As Boolean
        Get
            Return myFax
        End Get
        Set(ByVal value As Boolean)
            myFax = value
        End Set
    End Property
#End Region

#Region "Property:SupportFax2nd"
    ''' <summary>
    ''' Gets or sets whether or not fax2 function is enabled
    ''' </summary>
    ''' <value>Whether or not fax 2 function is enabled</value>
    ''' <returns>Whether or not fax 2 function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportFax2nd() As Boolean
        Get
            Return myFax2
        End Get
        Set(ByVal value As Boolean)
            myFax2 = value
        End Set
    End Property
#End Region

#Region "Property:SipAdapter"
    ''' <summary>
    ''' Gets or sets whether or not Sip adapter function is enabled
    ''' </summary>
    ''' <value>Whether or not Sip adapter function is enabled</value>
    ''' <returns>Whether or not Sip adapter function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportSipAdapter() As Boolean
        Get
            ' Same shared-field conversion as IsSupportCopy, over the string behind SipAdapter.
            Return mySipAdapter
        End Get
        Set(ByVal value As Boolean)
            mySipAdapter = value
        End Set
    End Property
#End Region

#Region "Property:SupportIfax"
    ''' <summary>
    ''' Gets or sets whether or not Ifax function is enabled
    ''' </summary>
    ''' <value>Whether or not Ifax function is enabled</value>
    ''' <returns>Whether or not Ifax function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportIfax() As Boolean
        Get
            Return myIfax
        End Get
        Set(ByVal value As Boolean)
            myIfax = value
        End Set
    End Property
#End Region

#Region "Property:SupportIpAddressFax"
    ''' <summary>
    ''' Gets or sets whether or not IP Address Fax function is enabled
    ''' </summary>
    ''' <value>Whether or not IP Address Fax function is enabled</value>
    ''' <returns>Whether or not IP Address Fax function is enabled</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsSupportIpAddressFax() As Boolean
        Get
            ' Only the exact text "Off" means unsupported. "", "On", "True" or any other string
            ' reads as True.
            If myIpAddressFax = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes "On" or "Off", not "True" or "False" as the other Boolean views do. Example:
            ' set True, then IpAddressFax is "On".
            If value Then
                myIpAddressFax = "On"
            Else
                myIpAddressFax = "Off"
            End If
        End Set
    End Property
#End Region
#End Region

End Class

''' <summary>
''' Maintenance contact strings, all starting as "" so Copy and Equals can use them without Nothing
''' checks.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
Public Class CUserContanct

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        myContact = ""          ' Available maximum length is 50 byte.
        myName = ""             ' Available maximum length is 50 byte.
        myLocation = ""         ' Available maximum length is 50 byte.
        myInternalNumber = ""   ' Available maximum length is 50 byte.
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CUserContanct class
    ''' </summary>
    ''' <returns>An instance of CUserContanct class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CUserContanct
        Dim retInfo As New CUserContanct
        With retInfo
            ' The empty parentheses call the property getters. All four values are strings, so the
            ' copy is independent.
            .Contact = Me.Contact()
            .Name = Me.Name()
            .Location = Me.Location()
            .InternalNumber = Me.InternalNumber()
        End With
        Return retInfo
    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
        ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive.
        With objInfo
            If Me.Contact.Equals(.Contact) = False Then Return False
            If Me.Name.Equals(.Name) = False Then Return False
            If Me.Location.Equals(.Location) = False Then Return False
            If Me.InternalNumber.Equals(.InternalNumber) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Property"
    Private myContact As String
    Private myName As String
    Private myLocation As String
    Private myInternalNumber As String
#End Region

#Region "Property:Contact"
    ''' <summary>
    ''' Gets or sets contact info
    ''' </summary>
    ''' <value>contact info</value>
    ''' <returns>contact info</returns>
    ''' <remarks></remarks>
    Public Property Contact() As String
        Get
            Return myContact
        End Get
        Set(ByVal value As String)
            myContact = value
        End Set
    End Property
#End Region

#Region "Property:Name"
    ''' <summary>
    ''' Gets or sets name
    ''' </summary>
    ''' <value>name info</value>
    ''' <returns>name info</returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property
#End Region

#Region "Property:Location"
    ''' <summary>
    ''' Gets or sets location
    ''' </summary>
    ''' <value>location info</value>
    ''' <returns>location info</returns>
    ''' <remarks></remarks>
    Public Property Location() As String
        Get
            Return myLocation
        End Get
        Set(ByVal value As String)
            myLocation = value
        End Set
    End Property
#End Region

#Region "Property:InternalNumber"
    ''' <summary>
    ''' Gets or sets internal number
    ''' </summary>
    ''' <value>InternalNumber info</value>
    ''' <returns>InternalNumber info</returns>
    ''' <remarks></remarks>
    Public Property InternalNumber() As String
        Get
            Return myInternalNumber
        End Get
        Set(ByVal value As String)
            myInternalNumber = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Name and code pair held in CVersionCollection. Equality compares both strings ordinally.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
Public Class CVersion

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        myName = ""     ' Available maximum length is 256 byte.
        myCode = ""     ' Available maximum length is 256 byte.
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CVersion class
    ''' </summary>
    ''' <returns>An instance of CVersion class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CVersion
        Dim retInfo As New CVersion
        With retInfo
            .Name = Me.Name
            .Code = Me.Code
        End With
        Return retInfo
    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CVersion) As Boolean
        With objInfo
            ' Name is compared first. A mismatch there returns before Code is read.
            If Me.Name.Equals(.Name) = False Then Return False
            If Me.Code.Equals(.Code) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Property"
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myName As String
    ''' <summary>Available maximum length is 256 byte.</summary>
    Private myCode As String
#End Region


#Region "Property:Name"
    ''' <summary>
    ''' Gets or sets name info
    ''' </summary>
    ''' <value>name info</value>
    ''' <returns>name info</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property
#End Region


#Region "Property:Code"
    ''' <summary>
    ''' Gets or sets code info
    ''' </summary>
    ''' <value>code info</value>
    ''' <returns>code info</returns>
    ''' <remarks>Available maximum length is 256 byte.</remarks>
    Public Property Code() As String
        Get
            Return myCode
        End Get
        Set(ByVal value As String)
            myCode = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Typed list of CVersion. XmlSerializer needs the public Add and the Integer default Item to read
''' and write it as a collection, so both must stay.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo")> _
Public Class CVersionCollection
    Inherits CollectionBase

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CVersionCollection class
    ''' </summary>
    ''' <returns>An instance of CVersionCollection class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CVersionCollection

        Dim retInfo As New CVersionCollection

        ' Each item is copied, so editing an item in the result does not touch this collection. An
        ' empty collection gives an empty copy.
        For i As Integer = 0 To Me.Count - 1
            retInfo.Add(Me.Item(i).Copy)
        Next

        Return retInfo

    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean

        ' Unlike the single-object Equals methods, this one accepts Nothing and returns False.
        If objInfo Is Nothing Then
            Return False
        End If
        ' Lists of different length are never equal. This check also keeps the loop below from
        ' indexing past the end of objInfo.
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        ' Order matters: [A, B] and [B, A] are not equal, even with the same items.
        For i As Integer = 0 To Me.Count - 1
            ' Calls the typed CVersion.Equals on objInfo's item, which compares Name and Code as
            ' ordinal, case-sensitive strings.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next

        Return True

    End Function
#End Region

#Region "Property:Item"
    ''' <summary>
    ''' Gets or sets a CVersion instance.
    ''' </summary>
    ''' <param name="index">The zero-based index in the collection of the element you want to get or set. </param>
    ''' <value>CVersion instance</value>
    ''' <returns>Information with specified index</returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CVersion
        Get
            ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the base
            ' list.
            Return CType(List.Item(index), CVersion)
        End Get
        Set(ByVal value As CVersion)
            ' The set path goes through the same CollectionBase validation, so Nothing is refused
            ' here too.
            List.Item(index) = value
        End Set
    End Property
#End Region

#Region "Method:Add"
    ''' <summary>
    ''' Adds a CVersion instance to this collection
    ''' </summary>
    ''' <param name="value">A CVersion object to be added to this collection</param>
    ''' <returns>The index of the added item</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CVersion) As Integer
        ' CollectionBase rejects Nothing here with ArgumentNullException, so stored items are
        ' never Nothing. Copy and Equals rely on that when they call members of each item.
        Return List.Add(value)
    End Function
#End Region

#Region "Method:IndexOf"
    ''' <summary>
    ''' Gets a index of the specified item.
    ''' </summary>
    ''' <param name="value">The specific CVersion object</param>
    ''' <returns>Index of item</returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CVersion) As Integer
        ' The base list finds items with Object.Equals, which this class does not override. The
        ' typed Equals is an overload, so only the same instance is found, not a copy with equal
        ' values.
        Return List.IndexOf(value)
    End Function
#End Region

#Region "Method:Insert"
    ''' <summary>
    ''' Insert a CVersion instance to this collenction
    ''' </summary>
    ''' <param name="index">Index added</param>
    ''' <param name="value">A CVersion object to be added to this collection</param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
        ' index may equal Count, which appends. Larger values raise ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub
#End Region

#Region "Method:Remove"
    ''' <summary>
    ''' Removes the first occurrence of a specific object from the System.Collections.CollectionBase.
    ''' </summary>
    ''' <param name="value">The CVersion object to remove form this collection</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CVersion)
        ' Removes the first entry holding this same instance. Through CollectionBase, a value not
        ' in the list raises ArgumentException rather than being ignored.
        List.Remove(value)
    End Sub
#End Region

#Region "Method:Contains"
    ''' <summary>
    ''' Determines whether this collection contains a specific object
    ''' </summary>
    ''' <param name="value">The CVersion object</param>
    ''' <returns>True: Contains
    '''          False: Not contains</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CVersion) As Boolean
        ' Like IndexOf, matches by instance, not by value. A Copy of a stored item is not
        ' contained.
        Return List.Contains(value)
    End Function
#End Region

End Class

End Namespace



Namespace AdminSetting.DetailInfo.Parameter
''' <summary>
''' Installed state and type of the ADF. The property is written [Type] because Type is a Visual
''' Basic keyword; its XML element name is Type.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CAdf

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        myInstalled = ""    ' Available maximum length is 50 byte.
        myType = ""         ' Available maximum length is 50 byte.
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CAdf class
    ''' </summary>
    ''' <returns>An instance of CAdf class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAdf

        Dim retInfo As New CAdf
        With retInfo

            .Installed = Me.Installed
            ' Brackets are not needed after the dot, so .Type here is the property.
            .Type = Me.Type

        End With

        Return retInfo

    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAdf) As Boolean

        With objInfo

            ' objInfo must not be Nothing. Both fields are compared as ordinal, case-sensitive
            ' strings.
            If Me.Installed.Equals(.Installed) = False Then Return False
            If Me.Type.Equals(.Type) = False Then Return False

        End With

        Return True

    End Function
#End Region

#Region "Property"
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myInstalled As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myType As String
#End Region

#Region "Property:Installed"
    ''' <summary>
    ''' Gets or sets installed info
    ''' </summary>
    ''' <value>Installed info</value>
    ''' <returns>Installed info</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Installed() As String
        Get
            Return myInstalled
        End Get
        Set(ByVal value As String)
            myInstalled = value
        End Set
    End Property
#End Region

#Region "Property:Type"
    ''' <summary>
    ''' Gets or sets type info
    ''' </summary>
    ''' <value>Type info</value>
    ''' <returns>Type info</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' Typed list of CControllerInfo, with the same rules as CVersionCollection. Nothing is refused on
''' Add, matching is by instance, and Equals is by value in index order.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CControllerDetailCollection
    Inherits CollectionBase

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CControllerDetailCollection class
    ''' </summary>
    ''' <returns>An instance of CControllerDetailCollection class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CControllerDetailCollection

        Dim retInfo As New CControllerDetailCollection

        ' Copies every item so the result shares no CControllerInfo with this collection.
        For i As Integer = 0 To Me.Count - 1
            retInfo.Add(Me.Item(i).Copy)
        Next

        Return retInfo

    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean

        ' Returns False for Nothing instead of raising, unlike the single-object Equals methods.
        If objInfo Is Nothing Then
            Return False
        End If
        ' A length mismatch ends the comparison before any item is read.
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            ' Position by position, so the same controllers in another order compare unequal.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next

        Return True

    End Function
#End Region

#Region "Property:Item"
    ''' <summary>
    ''' Gets or sets a CControllerInfo instance.
    ''' </summary>
    ''' <param name="index">The zero-based index in the collection of the element you want to get or set. </param>
    ''' <value>CControllerInfo instance</value>
    ''' <returns>Information with specified index</returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CControllerInfo
        Get
            Return CType(List.Item(index), CControllerInfo)
        End Get
        Set(ByVal value As CControllerInfo)
            List.Item(index) = value
        End Set
    End Property
#End Region

#Region "Method:Add"
    ''' <summary>
    ''' Adds a CControllerInfo instance to this collection
    ''' </summary>
    ''' <param name="value">A CControllerInfo object to be added to this collection</param>
    ''' <returns>The index of the added item</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CControllerInfo) As Integer
        Return List.Add(value)
    End Function
#End Region

#Region "Method:IndexOf"
    ''' <summary>
    ''' Gets a index of the specified item.
    ''' </summary>
    ''' <param name="value">The specific CControllerInfo object</param>
    ''' <returns>Index of item</returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CControllerInfo) As Integer
        ' Reference match, for the same reason as Contains.
        Return List.IndexOf(value)
    End Function
#End Region

#Region "Method:Insert"
    ''' <summary>
    ''' Insert a CControllerInfo instance to this collenction
    ''' </summary>
    ''' <param name="index">Index added</param>
    ''' <param name="value">A CControllerInfo object to be added to this collection</param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
        List.Insert(index, value)
    End Sub
#End Region

#Region "Method:Remove"
    ''' <summary>
    ''' Removes the first occurrence of a specific object from the System.Collections.CollectionBase.
    ''' </summary>
    ''' <param name="value">The CControllerInfo object to remove form this collection</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CControllerInfo)
        ' Removes by instance. A controller not in the list raises ArgumentException through
        ' CollectionBase.
        List.Remove(value)
    End Sub
#End Region

#Region "Method:Contains"
    ''' <summary>
    ''' Determines whether this collection contains a specific object
    ''' </summary>
    ''' <param name="value">The CControllerInfo object</param>
    ''' <returns>True: Contains
    '''          False: Not contains</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CControllerInfo) As Boolean
        ' True only for an instance already in the list. An equal copy is not found.
        Return List.Contains(value)
    End Function
#End Region

End Class

''' <summary>
''' One controller's type, name and version. Type is bracketed for the same keyword reason as in
''' CAdf.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CControllerInfo

#Region "Method:New"
    ''' <summary>
    ''' Returns a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        myType = ""     ' Available maximum length is 50 byte.
        myName = ""     ' Available maximum length is 50 byte.
        myVersion = ""  ' Available maximum length is 50 byte.
    End Sub
#End Region

#Region "Method:Copy"
    ''' <summary>
    ''' Copies this instance of CControllerInfo class
    ''' </summary>
    ''' <returns>An instance of CControllerInfo class</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CControllerInfo

        ' All three members are strings, so the copy shares nothing that can change.
        Dim retInfo As New CControllerInfo
        With retInfo

            .Type = Me.Type
            .Name = Me.Name
            .Version = Me.Version

        End With

        Return retInfo

    End Function
#End Region

#Region "Method:Equals"
    ''' <summary>
    ''' Returns true if the specified instance is the same value as this instance.
    ''' </summary>
    ''' <param name="objInfo">Instance to test for equality</param>
    ''' <returns>True: Same
    '''          Alse: Not same
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean

        ' objInfo must not be Nothing. Type is checked first and a mismatch returns immediately.
        With objInfo

            If Me.Type.Equals(.Type) = False Then Return False
            If Me.Name.Equals(.Name) = False Then Return False
            If Me.Version.Equals(.Version) = False Then Return False

        End With

        Return True

    End Function
#End Region

#Region "Property"
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myType As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myName As String
    ''' <summary>Available maximum length is 50 byte.</summary>
    Private myVersion As String
#End Region

#Region "Property:Type"
    ''' <summary>
    ''' Gets or sets controller type
    ''' </summary>
    ''' <value>Controller type</value>
    ''' <returns>Controller type</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property [Type]() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property
#End Region

#Region "Property:Name"
    ''' <summary>
    ''' Gets or sets controller name
    ''' </summary>
    ''' <value>Controller name</value>
    ''' <returns>Controller name</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property
#End Region

#Region "Property:Version"
    ''' <summary>
    ''' Gets or sets controller version
    ''' </summary>
    ''' <value>Controller version</value>
    ''' <returns>Controller version</returns>
    ''' <remarks>Available maximum length is 50 byte.</remarks>
    Public Property Version() As String
        Get
            Return myVersion
        End Get
        Set(ByVal value As String)
            myVersion = value
        End Set
    End Property
#End Region

End Class

''' <summary>
''' The card kinds a device's card reader may read (bulk maintenance, 004, offers card kinds by them).
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CEnableCardTypeOption
    Public Property EnableMifare() As Boolean
    Public Property EnableMifarePid() As Boolean
    Public Property EnableLegicPid() As Boolean
End Class

End Namespace
