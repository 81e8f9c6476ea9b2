' Defines the data objects that XmlSerializer reads and writes for a device's admin detail
' information: general identity and regional settings, contact links, installed options, the
' sensor colour space and which functions are supported. Every class follows the same pattern. A
' parameterless constructor fills each string field with a default and each nested field with a
' new instance. Copy builds a new object by copying strings and calling the nested objects' own
' Copy. Equals compares field by field, stops at the first difference and hands nested fields to
' their own Equals. CSupportFunction also adds Boolean views that convert its stored strings to
' and from True/False, and these views are kept out of the XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Sets the XML namespace XmlSerializer uses for this type, so changing it changes the
    ''' serialized XML that other readers and writers of these documents must match.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

#Region "Property"
        ''' <summary>
        ''' Backing fields for the properties below. The setters store whatever they are given with
        ''' no validation, so a caller can put Nothing here, but Equals calls .Equals on each of
        ''' these fields and needs them non-null.
        ''' </summary>
        Private myCompany As String
        Private myOem As String
        Private myProductName As String
        Private myProductID As String
        Private mySerialNumber As String
        Private myExternalIfMode As String
        ''' <summary>
        ''' The nested objects are never shared between instances by Copy: each is duplicated
        ''' through its own Copy and compared through its own Equals.
        ''' </summary>
        Private myGeneralContact As CGeneralContact
        ''' <summary>
        ''' The field and property keep this spelling, but the XmlElement attribute on the property
        ''' writes the element as UserContact.
        ''' </summary>
        Private myUserContanct As CUserContanct
        Private myTime As CCommonTime
        Private myGreekEnable As String
        Private myHebrewEnable As String
        Private myMarketArea As String
        Private myFaxMarketArea As String
        Private myFls As String
        Private myType8K As String
        Private myType16K As String
        Private myVersionList As CVersionCollection
        Private myDeviceID As String

        ''' <summary>
        ''' These are the expected MarketArea values. The MarketArea setter does not check against
        ''' them, so any string is stored and serialized as given.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary>
        ''' These are the expected Fls values. As with MarketArea, the Fls property accepts any
        ''' string, so these constants only help callers pick a value.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Two-letter codes for FaxMarketArea. The constructor starts FaxMarketArea as
        ''' FaxMarketArea_OT, not as an empty string like the other fields.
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

        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                myCompany = Value
            End Set
        End Property

        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property

        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
        End Property

        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                myGeneralContact = Value
            End Set
        End Property

        ''' <summary>
        ''' Renames the XML element to UserContact, so the serialized name stays fixed even though
        ''' the property name differs from it.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property

        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property

        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property

        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
        End Property

        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property

        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property

        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds a collection object rather than a string. Copy and Equals both go through
        ''' CVersionCollection's own Copy and Equals, so how deeply the list is copied and compared
        ''' is decided there.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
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

        ''' <summary>
        ''' Starts every string at "" and every nested object as a new instance, except
        ''' FaxMarketArea, which starts at FaxMarketArea_OT. XmlSerializer creates objects through
        ''' this parameterless constructor before it assigns the elements it finds, so any element
        ''' missing from the XML leaves its field at these defaults.
        ''' </summary>
        Public Sub New()
            myCompany = ""
            myOem = ""
            myProductName = ""
            myProductID = ""
            mySerialNumber = ""
            myExternalIfMode = ""
            ' The nested objects are created up front so that Copy and Equals can call through
            ' them without a null check on a freshly built object.
            myGeneralContact = New CGeneralContact
            myUserContanct = New CUserContanct
            myTime = New CCommonTime
            myGreekEnable = ""
            myHebrewEnable = ""
            myMarketArea = ""
            ' This is the only field with a non-empty default. An object created here and one read
            ' from XML that lacks a FaxMarketArea element therefore both report "OT".
            myFaxMarketArea = FaxMarketArea_OT
            myFls = ""
            myType8K = ""
            myType16K = ""
            myVersionList = New CVersionCollection
            myDeviceID = ""
        End Sub

        ''' <summary>
        ''' Builds an independent duplicate of this object. Strings are assigned directly, which is
        ''' enough because .NET strings are immutable. The four nested objects are rebuilt through
        ''' their own Copy, so later edits to the copy's contacts, time or version list do not reach
        ''' this instance. GeneralContact, UserContanct, Time and VersionList must all be non-null
        ''' when this runs.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            Dim info As New CDeviceGeneralInfo

            With info
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                .GeneralContact = GeneralContact.Copy
                .UserContanct = UserContanct.Copy
                .Time = Me.Time.Copy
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

            Return info
        End Function

        'method to check whether the value is same
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' Compares the fields in declaration order and returns False at the first mismatch, so
            ' later fields are never read once one differs. Strings use String.Equals, which is
            ' ordinal and case-sensitive: "Japan" and "japan" differ. objInfo must not be Nothing,
            ' and neither may this instance's fields. A Nothing property on objInfo just yields
            ' False, because for example "".Equals(Nothing) is False. This method is not an
            ' Overrides, so code that holds these objects as Object, including collections, still
            ' gets Object's reference equality.
            With objInfo
                If Not myCompany.Equals(.Company) Then
                    Return False
                End If

                If Not myOem.Equals(.Oem) Then
                    Return False
                End If

                If Not myProductName.Equals(.ProductName) Then
                    Return False
                End If

                If Not myProductID.Equals(.ProductID) Then
                    Return False
                End If

                If Not mySerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If

                If Not myExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If

                ' Hands the comparison to CGeneralContact.Equals below, which applies the same
                ' first-mismatch rule to its ten strings. UserContanct and Time likewise use their
                ' own types' Equals.
                If Not myGeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If

                If Not myUserContanct.Equals(.UserContanct) Then
                    Return False
                End If

                If Not myTime.Equals(.Time) Then
                    Return False
                End If

                If Not myGreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If

                If Not myHebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If

                If Not myMarketArea.Equals(.MarketArea) Then
                    Return False
                End If

                If Not myFaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                End If

                If Not myFls.Equals(.Fls) Then
                    Return False
                End If

                If Not myType8K.Equals(.Type8K) Then
                    Return False
                End If

                If Not myType16K.Equals(.Type16K) Then
                    Return False
                End If

                ' The version lists are compared by CVersionCollection.Equals, so element order
                ' and count rules come from that type.
                If Not myVersionList.Equals(.VersionList) Then
                    Return False
                End If

                If Not myDeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With

            ' Reached only when all eighteen field checks have matched.
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Serializes this type under the XML type name GeneralContact instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

#Region "Property"
        ''' <summary>
        ''' These ten strings are the class's whole state. There are no nested objects, so Copy and
        ''' Equals work on strings alone.
        ''' </summary>
        Private mySiteName As String
        Private myInfo As String
        Private myProductHelpUrl As String
        Private myCorpUrl As String
        Private mySupplyInfo As String
        Private myPhoneNumber As String
        Private myEmailAddress As String
        Private myUtilityLink As String
        Private myOnlineHelpUrl As String
        Private myDriverUrl As String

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

        ''' <summary>
        ''' Sets all ten fields to "" so that Equals can call .Equals on each one safely for a
        ''' freshly created or deserialized instance whose XML omitted some elements.
        ''' </summary>
        Public Sub New()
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
        ''' Copies each string reference into a new instance. Because strings are immutable, the
        ''' result is fully independent of this one even though no text is duplicated.
        ''' </summary>
        Public Function Copy() As CGeneralContact
            Dim info As New CGeneralContact

            With info
                .SiteName = SiteName
                .Info = Me.Info
                .ProductHelpUrl = ProductHelpUrl
                .CorpUrl = CorpUrl
                .SupplyInfo = SupplyInfo
                .PhoneNumber = PhoneNumber
                .EmailAddress = EmailAddress
                .UtilityLink = UtilityLink
                .OnlineHelpUrl = OnlineHelpUrl
                .DriverUrl = DriverUrl
            End With

            Return info
        End Function

        'method to check whether the value is same
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' Checks the ten strings in declaration order with ordinal, case-sensitive
            ' String.Equals. For example, if PhoneNumber differs, it returns False without reading
            ' EmailAddress, UtilityLink, OnlineHelpUrl or DriverUrl. objInfo must not be Nothing.
            With objInfo
                If Not mySiteName.Equals(.SiteName) Then
                    Return False
                End If

                If Not myInfo.Equals(.Info) Then
                    Return False
                End If

                If Not myProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If

                If Not myCorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If

                If Not mySupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If

                If Not myPhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If

                If Not myEmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If

                If Not myUtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If

                If Not myOnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If

                If Not myDriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
            End With

            ' Reached only when all ten strings match exactly.
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' Serializes CLoadingOption under the XML type name Option. It holds the device's installed
    ''' options: six nested unit objects, a nested card-type object and seven strings.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption
#Region "Property"
        ''' <summary>
        ''' Each of these nested objects is duplicated by its own Copy and compared by its own
        ''' Equals. The constructor gives every one of them an instance so those calls never start
        ''' from Nothing.
        ''' </summary>
        Private myHdd As CHdd
        Private myMemory As CMemory
        Private myDuplex As CDuplex
        Private myAdf As CAdf
        Private myInputUnit As CInputUnit
        Private myOutputUnit As COutputUnit
        ''' <summary>
        ''' Plain string options, each defaulting to "" and compared ordinally in Equals.
        ''' </summary>
        Private myKmrds As String
        Private myExternalTrackManagementDevice As String
        Private myKeyCounter As String
        Private myCardAuthenticationDevice As String
        Private myBiometricAuthenticationDevice As String
        Private myLoadableDevice As String
        Private myEnableCardType As CEnableCardType
        Private myBiometricAuthDeviceType As String
        Private Const Com_On As String = "On"
        Private Const Com_Off As String = "Off"

        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As CHdd)
                myHdd = Value
            End Set
        End Property

        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As CMemory)
                myMemory = Value
            End Set
        End Property

        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As CDuplex)
                myDuplex = Value
            End Set
        End Property

        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As CAdf)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Writes the property as an Input element, so renaming the property in code does not
        ''' change the XML while this attribute stays.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal Value As CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Writes the property as an Output element, for the same reason as InputUnit above.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal Value As COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
        End Property

        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
        End Property

        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' The element name given here equals the property name, so the XML element stays
        ''' EnableCardType even if the property is renamed later.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set(ByVal Value As CEnableCardType)
                myEnableCardType = Value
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

        ''' <summary>
        ''' Creates a new instance for each of the seven nested objects and sets each of the seven
        ''' strings to "". XmlSerializer relies on this parameterless constructor, and both Copy and
        ''' Equals expect these members to be non-null.
        ''' </summary>
        Public Sub New()
            myHdd = New CHdd
            myMemory = New CMemory
            myDuplex = New CDuplex
            myAdf = New CAdf
            myInputUnit = New CInputUnit
            myOutputUnit = New COutputUnit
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
        ''' Duplicates the seven nested objects through their own Copy and copies the seven strings
        ''' directly. The result shares no mutable nested object with this instance, provided each
        ''' nested Copy itself builds a new object.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim info As New CLoadingOption
            With info
                .Hdd = Hdd.Copy()
                .Memory = Memory.Copy()
                .Duplex = Duplex.Copy()
                .Adf = Adf.Copy()
                .InputUnit = InputUnit.Copy()
                .OutputUnit = OutputUnit.Copy()
                .Kmrds = Kmrds
                .ExternalTrackManagementDevice = ExternalTrackManagementDevice
                .KeyCounter = KeyCounter
                .CardAuthenticationDevice = CardAuthenticationDevice
                .BiometricAuthenticationDevice = BiometricAuthenticationDevice
                .LoadableDevice = LoadableDevice
                .EnableCardType = EnableCardType.Copy()
                .BiometricAuthDeviceType = BiometricAuthDeviceType
            End With

            ' Assigning to the function name sets its return value. Because this is the last
            ' statement, it has the same effect as Return info.
            Copy = info
        End Function

        'method to check whether the value is same
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' Runs fourteen checks: first the six nested unit objects, then the strings in
            ' between, with EnableCardType near the end. It returns False at the first mismatch.
            ' objInfo must not be Nothing, and each nested Equals decides what counts as equal for
            ' its own type.
            With objInfo
                If Not myHdd.Equals(.Hdd) Then
                    Return False
                End If

                If Not myMemory.Equals(.Memory) Then
                    Return False
                End If

                If Not myDuplex.Equals(.Duplex) Then
                    Return False
                End If

                If Not myAdf.Equals(.Adf) Then
                    Return False
                End If

                If Not myInputUnit.Equals(.InputUnit) Then
                    Return False
                End If

                If Not myOutputUnit.Equals(.OutputUnit) Then
                    Return False
                End If

                If Not myKmrds.Equals(.Kmrds) Then
                    Return False
                End If

                If Not myExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                    Return False
                End If

                If Not myKeyCounter.Equals(.KeyCounter) Then
                    Return False
                End If

                If Not myCardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                End If

                If Not myBiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                End If

                If Not myLoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                End If

                If Not myEnableCardType.Equals(.EnableCardType) Then
                    Return False
                End If

                If Not myBiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If

            End With
            ' Reached only when all fourteen checks pass.
            Return True
        End Function
#End Region
    End Class

    ''' <summary>
    ''' This class has no XmlType attribute, so XmlSerializer uses the class name CSensor as its
    ''' type name.
    ''' </summary>
    Public Class CSensor

#Region "Const"
        ''' <summary>
        ''' The one ColorSpace value that IsColor treats as colour. It is also the field's starting
        ''' value.
        ''' </summary>
        Const COLORSPACE_COLOR As String = "FullColor"
#End Region

#Region "Property"
        ''' <summary>
        ''' Initialized at the declaration, so even the empty constructor below produces a sensor
        ''' that reports IsColor = True until ColorSpace is changed.
        ''' </summary>
        Private myColorSpace As String = COLORSPACE_COLOR

        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' ColorSpace is the only state, so copying that one string gives an independent instance.
        ''' </summary>
        Public Function Copy() As CSensor
            Dim info As CSensor = New CSensor
            info.ColorSpace = Me.ColorSpace
            Return info
        End Function

        Public Function Equals(ByVal objInfo As CSensor) As Boolean

            ' Reads through the ColorSpace property with an ordinal, case-sensitive comparison.
            ' objInfo and this instance's ColorSpace must be non-null.
            With objInfo
                If Not ColorSpace.Equals(.ColorSpace) Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' Returns True only for an exact "FullColor". Worked examples: "FullColor" gives True;
        ''' "fullcolor", "" or Nothing give False. As a get-only property it is not written by
        ''' XmlSerializer, so only ColorSpace appears in the XML.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and the empty string are handled first and both count as not colour.
                If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

#End Region

    End Class


    ''' <summary>
    ''' Uses the same XML namespace as CDeviceGeneralInfo, so both types' serialized members sit in
    ''' one namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction

#Region "Const"
        ''' <summary>
        ''' The text that the IsSupportIpAddressFax, IsSupportUsbHostBoard, IsSupportDsc and
        ''' IsSupportBluetooth setters write. Their getters do not all read it the same way.
        ''' </summary>
        Const FUNC_STAUS_ON As String = "On"
        Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "Property"
        ''' <summary>
        ''' Each field backs one serialized string property and one XmlIgnore Boolean view. The
        ''' first seven are read as Boolean text through CType. The last four are read by comparing
        ''' against "On" or "Off".
        ''' </summary>
        Private myCopy As String
        Private myPrint As String
        Private myScan As String
        Private myFax As String
        Private myFax2 As String
        Private mySipAdapter As String
        Private myIfax As String
        Private myIpAddressFax As String
        Private myUsbHostBoard As String
        Private myDsc As String
        Private myBluetooth As String

        ''' <summary>
        ''' Named CopyInfo because a property called Copy would clash with the Copy method of this
        ''' class. It is the serialized form of myCopy.
        ''' </summary>
        Public Property CopyInfo() As String
            Get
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

        Public Property Dsc() As String
            Get
                Return myDsc
            End Get
            Set(ByVal Value As String)
                myDsc = Value
            End Set
        End Property

        Public Property Bluetooth() As String
            Get
                Return myBluetooth
            End Get
            Set(ByVal Value As String)
                myBluetooth = Value
            End Set
        End Property

        ''' <summary>
        ''' A Sub New with no access modifier is Public in VB, which lets XmlSerializer create
        ''' instances.
        ''' </summary>
        Sub New()
            myCopy = ""
            myPrint = ""
            myScan = ""
            myFax = ""
            myFax2 = ""
            ' SipAdapter and Ifax are given the Boolean False, which VB's implicit conversion
            ' stores as the string "False". These two Boolean views therefore read False straight
            ' away, while Copy, Print, Scan, Fax and Fax2 start as "".
            mySipAdapter = False
            myIfax = False
            ' IpAddressFax and UsbHostBoard start at "Off", which their Boolean views read as
            ' False.
            myIpAddressFax = FUNC_STAUS_OFF
            myUsbHostBoard = FUNC_STAUS_OFF
            myDsc = ""
            myBluetooth = ""
        End Sub

        ''' <summary>
        ''' Every field is a string, so copying each one through its property gives a fully
        ''' independent instance.
        ''' </summary>
        Public Function Copy() As CSupportFunction
            Dim info As New CSupportFunction

            With info
                .CopyInfo = CopyInfo
                .Print = Print
                .Scan = Scan
                .Fax = Fax
                .Fax2 = Fax2
                .SipAdapter = SipAdapter
                .Ifax = Ifax
                .IpAddressFax = IpAddressFax
                .UsbHostBoard = UsbHostBoard
                .Dsc = Dsc
                .Bluetooth = Bluetooth
            End With

            Return info
        End Function

        'method to check whether the value is same
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            ' Compares the stored strings, not the Boolean views, using ordinal String.Equals. For
            ' example, Fax = "True" on one side and "true" on the other makes Equals False even
            ' though IsSupportFax converts both to True. objInfo must not be Nothing, and there
            ' are eleven checks.
            With objInfo
                ' myCopy is compared against CopyInfo, the property that exposes it.
                If Not myCopy.Equals(.CopyInfo) Then
                    Return False
                End If

                If Not myPrint.Equals(.Print) Then
                    Return False
                End If

                If Not myScan.Equals(.Scan) Then
                    Return False
                End If

                If Not myFax.Equals(.Fax) Then
                    Return False
                End If

                If Not myFax2.Equals(.Fax2) Then
                    Return False
                End If

                If Not mySipAdapter.Equals(.SipAdapter) Then
                    Return False
                End If

                If Not myIfax.Equals(.Ifax) Then
                    Return False
                End If

                If Not myIpAddressFax.Equals(.IpAddressFax) Then
                    Return False
                End If

                If Not myUsbHostBoard.Equals(.UsbHostBoard) Then
                    Return False
                End If

                If Not myDsc.Equals(.Dsc) Then
                    Return False
                End If

                If Not myBluetooth.Equals(.Bluetooth) Then
                    Return False
                End If

            End With

            ' Reached only when all eleven strings match exactly.
            Return True
        End Function
#End Region

#Region "Property"

        ''' <summary>
        ''' The Boolean views are kept out of the XML so that each flag is serialized once, through
        ''' its string property.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                ' CType needs the stored text to be a Boolean string such as "True" or "False".
                ' Set IsSupportCopy or CopyInfo first, because the constructor's "" does not
                ' convert to Boolean.
                Return CType(myCopy, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to this string field stores "True" or "False", which the
                ' getter's CType converts back, so a set followed by a get round-trips.
                myCopy = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                Return CType(myPrint, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPrint = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return CType(myScan, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myScan = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                ' Follows the same CType rule as IsSupportCopy: the stored Fax string must hold
                ' convertible Boolean text before this getter is read.
                Return CType(myFax, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myFax = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                ' Reads Fax2 the same way. The property name says Fax2nd, but it wraps the same
                ' field that the Fax2 string property serializes.
                Return CType(myFax2, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myFax2 = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                ' Works without any prior set, because the constructor stores "False" for
                ' SipAdapter. The same holds for IsSupportIfax below.
                Return CType(mySipAdapter, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                mySipAdapter = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                Return CType(myIfax, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myIfax = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportIpAddressFax() As Boolean
            Get
                ' Counts any value other than exactly "Off" as supported. Worked examples: "On"
                ' gives True, "" gives True, Nothing is compared as "" by VB's = and also gives
                ' True, and only "Off" gives False.
                If myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)

                ' The setter writes only "On" or "Off", so a value set through this view always
                ' reads back the same.
                If Value = True Then
                    myIpAddressFax = FUNC_STAUS_ON
                Else
                    myIpAddressFax = FUNC_STAUS_OFF
                End If

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportUsbHostBoard() As Boolean
            Get
                ' Uses the same rule as IsSupportIpAddressFax: anything but "Off", including "" or
                ' Nothing, reads as supported.
                If myUsbHostBoard = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myUsbHostBoard = FUNC_STAUS_ON
                Else
                    myUsbHostBoard = FUNC_STAUS_OFF
                End If

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportDsc() As Boolean
            Get
                ' Uses the opposite rule to IsSupportIpAddressFax: only an exact "On" counts as
                ' supported. Nothing, "", "Off" or any other text give False, so the constructor's
                ' "" default reads as not supported.
                If myDsc Is Nothing OrElse myDsc.Length = 0 Then
                    Return False
                ElseIf myDsc.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", which the getter above reads back as True and False
                ' respectively.
                If value = True Then
                    myDsc = FUNC_STAUS_ON
                Else
                    myDsc = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSupportBluetooth() As Boolean
            Get
                ' Uses the same rule as IsSupportDsc: True only for an exact "On", and False for
                ' Nothing, "" or any other text.
                If myBluetooth Is Nothing OrElse myBluetooth.Length = 0 Then
                    Return False
                ElseIf myBluetooth.Equals(FUNC_STAUS_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", so the stored Bluetooth string stays one of the two values
                ' the getter distinguishes.
                If value = True Then
                    myBluetooth = FUNC_STAUS_ON
                Else
                    myBluetooth = FUNC_STAUS_OFF
                End If
            End Set
        End Property

#End Region

    End Class 'CSupportFunction

End Namespace 'DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DetailInfo
