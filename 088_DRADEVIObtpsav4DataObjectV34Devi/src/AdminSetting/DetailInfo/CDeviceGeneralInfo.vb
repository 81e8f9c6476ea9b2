' Plain data objects describe a device's general details, its loaded options, a colour-space
' setting and its supported functions, each laid out for XmlSerializer through public read/write
' properties and Xml attributes. CDeviceGeneralInfo is the root object: it holds text fields plus
' child objects (contacts, time, version list), and its Copy and Equals call down into each
' child's own Copy and Equals. Every class follows the same pattern: Copy builds a fresh instance
' and assigns each property, cloning reference-type children through their Copy, and Equals
' compares property by property and stops at the first mismatch. CSupportFunction stores its flags
' as text for serialization and exposes XmlIgnore Boolean views that convert to and from that
' text.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Id:SASF0006
    ''' </summary>
    <XmlType(Namespace := "DataObjectV34.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' Text fields start as String.Empty rather than Nothing, so Equals can call String.Equals
        ''' on them without a null check. A setter will still accept Nothing, and after that, Equals
        ''' raises NullReferenceException when it reaches that property.
        ''' </summary>
        Private myCompany As String = String.Empty
        Private myOem As String = String.Empty
        Private myProductName As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myProductID As String = String.Empty
        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private mySerialNumber As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myExternalIfMode As String = String.Empty
        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myUserContanct As New CUserContanct
        ''' <summary>
        ''' Child objects are created when the instance is built, so Copy and Equals can call into
        ''' them directly. Replacing one with Nothing through its setter makes those calls raise
        ''' NullReferenceException.
        ''' </summary>
        Private myTime As New CCommonTime

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myGreekEnable As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myHebrewEnable As String = String.Empty

        ''' <summary>
        ''' MarketArea starts empty. The MarketArea_* constants give callers fixed text for it, but
        ''' the setter does not check values against them.
        ''' </summary>
        Private myMarketArea As String = String.Empty
        ''' <summary>
        ''' Unlike the other text fields, this one starts as "OT" (FaxMarketArea_OT), so two
        ''' untouched instances both hold "OT" and still compare equal. The setter accepts any text,
        ''' including values outside the FaxMarketArea_* list.
        ''' </summary>
        Private myFaxMarketArea As String = FaxMarketArea_OT
        ''' <summary>
        ''' Fls starts empty. The Fls_Fls1 to Fls_Fls6 constants name the texts the code offers for
        ''' it, and the setter does not check against them.
        ''' </summary>
        Private myFls As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myType8K As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myType16K As String = String.Empty
        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myVersionList As New CVersionCollection

        ''' <summary>
        ''' Copied and compared like the other text fields. It is the last property checked in
        ''' Equals, so it only decides the result when everything before it matches.
        ''' </summary>
        Private myDeviceID As String = String.Empty

        ''' <summary>
        ''' Constants are shared members, so XmlSerializer does not write them. Only the MarketArea,
        ''' Fls and FaxMarketArea property values appear in the XML.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"
        'SASF0006 --start--
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"
        'SASF0006 --end--

        'SASF0021 start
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
        'SASF0021 end

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal value As String)
                ' Setters in these classes store the value as given, with no trimming, case
                ' folding or validation.
                myCompany = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal value As String)
                myOem = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal value As String)
                myProductName = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal value As String)
                myProductID = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal value As String)
                myExternalIfMode = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                ' The reference is stored without copying, so the caller and this object share the
                ' same CGeneralContact. Use Copy to obtain an independent one.
                Me.myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                ' The XmlElement attribute on this property makes XmlSerializer read and write it
                ' as the element UserContact. Renaming the property leaves the XML unchanged, but
                ' changing that ElementName does not.
                Return myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                myUserContanct = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As CCommonTime)
                myTime = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal value As String)
                myGreekEnable = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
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

        'SASF0006 --start--
        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal value As String)
                myFaxMarketArea = value
            End Set
        End Property
        'SASF0006 --end--

        'SASF0006 --start--
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal value As String)
                myFls = value
            End Set
        End Property
        'SASF0006 --end--

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal value As String)
                myType8K = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal value As String)
                myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                ' Like the other object-valued setters, this keeps the caller's collection
                ' instance rather than a copy.
                Me.myVersionList = value
            End Set
        End Property


        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal value As String)
                myDeviceID = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a separate instance. Strings are assigned directly, which is enough because .NET
        ''' strings are immutable. GeneralContact, UserContanct, Time and VersionList go through
        ''' their own Copy methods, so edits to the clone's children do not reach this object. A
        ''' child that holds Nothing makes its Copy call raise NullReferenceException. A property
        ''' added to the class must be added here and to Equals, or clones drop it and comparisons
        ''' ignore it.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            ' The constructor runs the field initialisers first, so the new object briefly holds
            ' "OT" and fresh default children before the assignments below overwrite them.
            Dim newObjInfo As CDeviceGeneralInfo = New CDeviceGeneralInfo()

            With newObjInfo
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                ' Each cloned child replaces the default child that the constructor created, so no
                ' child object is shared between original and copy.
                .GeneralContact = GeneralContact.Copy()
                .UserContanct = UserContanct.Copy()
                .Time = Time.Copy()
                .GreekEnable = GreekEnable
                .HebrewEnable = HebrewEnable
                .MarketArea = MarketArea
                .FaxMarketArea = FaxMarketArea
                .Fls = Fls
                .Type8K = Type8K
                .Type16K = Type16K
                .VersionList = VersionList.Copy()
                .DeviceID = DeviceID
            End With
            Return newObjInfo
        End Function

        ''' <summary>
        ''' Returns False at the first property that differs, and True only when all eighteen match.
        ''' Strings use String.Equals(String), which is ordinal and case-sensitive, so "Japan" and
        ''' "japan" differ. objInfo must not be Nothing, and neither side may hold Nothing in a
        ''' property. This method takes the concrete type instead of overriding Object.Equals, so
        ''' code that compares through Object references does not reach it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                ' Inside the With block, the undotted name is this instance's property and the
                ' dotted name is objInfo's, so each line compares this against the argument.
                If Not Company.Equals(.Company) Then
                    Return False
                End If
                If Not Oem.Equals(.Oem) Then
                    Return False
                End If
                If Not ProductName.Equals(.ProductName) Then
                    Return False
                End If
                If Not ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If
                If Not ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If
                ' Delegates to CGeneralContact.Equals below, which runs the same field-by-field
                ' check over the contact's ten strings.
                If Not GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If
                ' Delegates to CUserContanct.Equals, which compares its four strings in order.
                If Not UserContanct.Equals(.UserContanct) Then
                    Return False
                End If
                If Not Time.Equals(.Time) Then
                    Return False
                End If
                If Not GreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If
                If Not HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If
                If Not MarketArea.Equals(.MarketArea) Then
                    Return False
                End If
                ' Both sides default to "OT", so this check only fails when at least one instance
                ' had FaxMarketArea set to other text.
                If Not FaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                End If
                If Not Fls.Equals(.Fls) Then
                    Return False
                End If
                If Not Type8K.Equals(.Type8K) Then
                    Return False
                End If
                If Not Type16K.Equals(.Type16K) Then
                    Return False
                End If
                If Not VersionList.Equals(.VersionList) Then
                    Return False
                End If
                If Not DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            ' Reached only when none of the eighteen checks above found a difference.
            Return True
        End Function
    End Class


    ''' <summary>
    ''' SASF0006
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact
        ''' <summary>
        ''' Ten text fields, all starting as String.Empty. A default instance therefore equals
        ''' another default instance, and copying one yields empty strings rather than Nothing.
        ''' </summary>
        Private mySiteName As String = String.Empty
        Private myInfo As String = String.Empty
        Private myProductHelpUrl As String = String.Empty
        Private myCorpUrl As String = String.Empty
        Private mySupplyInfo As String = String.Empty
        Private myPhoneNumber As String = String.Empty
        Private myEmailAddress As String = String.Empty
        Private myUtilityLink As String = String.Empty
        Private myOnlineHelpUrl As String = String.Empty
        Private myDriverUrl As String = String.Empty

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

        ''' <summary>
        ''' Assigning the ten strings gives a full, independent copy, because the class holds
        ''' nothing but immutable strings.
        ''' </summary>
        Public Function Copy() As CGeneralContact
            Dim newObjInfo As CGeneralContact = New CGeneralContact()

            With newObjInfo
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
            Return newObjInfo
        End Function

        ''' <summary>
        ''' Ordinal comparison of the ten strings in declaration order, stopping at the first
        ''' difference. For example, two contacts that differ only in PhoneNumber pass the first
        ''' five checks and return False at the sixth. objInfo and every property on this instance
        ''' must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If Not SiteName.Equals(.SiteName) Then
                    Return False
                End If
                If Not Info.Equals(.Info) Then
                    Return False
                End If
                If Not ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If
                If Not CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If
                If Not SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If
                If Not PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
                If Not EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If
                If Not UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If
                If Not OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If
                If Not DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
            End With
            ' All ten strings matched.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' SASF0006
    ''' </summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myHdd As New CHdd

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myMemory As New CMemory

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myDuplex As New CDuplex

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myAdf As New CAdf

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myInputUnit As New CInputUnit

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myOutputUnit As New COutputUnit

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myKmrds As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myExternalTrackManagementDevice As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myKeyCounter As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myCardAuthenticationDevice As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myBiometricAuthenticationDevice As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myLoadableDevice As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Private myEnableCardType As New CEnableCardType

        Private Const Com_On As String = "On"
        Private Const Com_Off As String = "Off"

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As CHdd)
                Me.myHdd = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal value As CMemory)
                Me.myMemory = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal value As CDuplex)
                Me.myDuplex = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal value As CAdf)
                Me.myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                ' XmlSerializer reads and writes this property under the element name Input, set
                ' by the XmlElement attribute on this property. Renaming the property does not
                ' change the XML.
                Return myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                myInputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                ' Serialized as the element Output, through the same kind of attribute as
                ' InputUnit.
                Return myOutputUnit
            End Get
            Set(ByVal value As COutputUnit)
                myOutputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal value As String)
                myKmrds = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                myExternalTrackManagementDevice = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal value As String)
                myKeyCounter = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myCardAuthenticationDevice = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myBiometricAuthenticationDevice = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal value As String)
                myLoadableDevice = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                ' The attribute's ElementName equals the property name, so renaming the property
                ' does not change the element name.
                Return myEnableCardType
            End Get
            Set(ByVal value As CEnableCardType)
                Me.myEnableCardType = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Function Copy() As CLoadingOption
            ' The six unit objects and EnableCardType are cloned through each type's own Copy. The
            ' six strings are assigned directly. A child that holds Nothing makes its Copy call
            ' raise NullReferenceException.
            Dim newObjInfo As CLoadingOption = New CLoadingOption()

            With newObjInfo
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
            End With
            Return newObjInfo
        End Function

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' Checks the six unit objects first, then the six strings, then EnableCardType, and
            ' returns False at the first mismatch. Each child check uses whatever Equals its type
            ' provides. objInfo must not be Nothing.
            With objInfo
                If Not Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Memory.Equals(.Memory) Then
                    Return False
                End If
                If Not Duplex.Equals(.Duplex) Then
                    Return False
                End If
                If Not Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not InputUnit.Equals(.InputUnit) Then
                    Return False
                End If
                If Not OutputUnit.Equals(.OutputUnit) Then
                    Return False
                End If
                If Not Kmrds.Equals(.Kmrds) Then
                    Return False
                End If
                If Not ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                    Return False
                End If
                If Not KeyCounter.Equals(.KeyCounter) Then
                    Return False
                End If
                If Not CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                End If
                If Not BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                End If
                If Not LoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                End If
                If Not EnableCardType.Equals(.EnableCardType) Then
                    Return False
                End If
            End With
            ' All thirteen properties matched.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds one colour-space string and reports through IsColor whether it is exactly "FullColor".
    ''' With no XmlType attribute, XmlSerializer uses the class name as its type name.
    ''' </summary>
    Public Class CSensor
        Private Const COLORSPACE_COLOR As String = "FullColor"
        ''' <summary>
        ''' No initialiser here. The constructor sets it, so each New CSensor starts as "FullColor"
        ''' and IsColor reads True.
        ''' </summary>
        Private myColorSpace As String
        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal value As String)
                myColorSpace = value
            End Set
        End Property
        ''' <summary>
        ''' Public and parameterless, which XmlSerializer needs in order to create an instance
        ''' before assigning properties. If the XML has no ColorSpace element, the value stays
        ''' "FullColor".
        ''' </summary>
        Public Sub New()
            myColorSpace = COLORSPACE_COLOR
        End Sub

        Public Function Copy() As CSensor
            ' The constructor's "FullColor" is overwritten on the next line, so a sensor holding
            ' an empty string copies as empty, not as "FullColor".
            Dim newObjInfo As CSensor = New CSensor()
            newObjInfo.ColorSpace = ColorSpace

            Return newObjInfo
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the one field. It raises NullReferenceException if
        ''' objInfo or this instance's ColorSpace is Nothing. If only objInfo.ColorSpace is Nothing,
        ''' String.Equals returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            If Not ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Exact, case-sensitive match: "FullColor" gives True, while Nothing, an empty string or
        ''' "fullcolor" give False. XmlSerializer skips get-only properties of this kind, so only
        ''' ColorSpace reaches the XML.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                If myColorSpace Is Nothing OrElse String.Empty.Equals(myColorSpace) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Function flags are held as text so XmlSerializer writes them as strings. The XmlIgnore
    ''' IsSupport* properties below are Boolean views over the same fields, so setting either form
    ''' changes both. The fields use three encodings. Copy, Print, Scan, Fax and Fax2 start empty
    ''' and hold Boolean text. SipAdapter and Ifax start as "False". IpAddressFax and UsbHostBoard
    ''' use "On" and "Off".
    ''' </summary>
    <XmlType(Namespace:="DataObjectV34.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction
        ''' <summary>
        ''' Empty text here means "not yet set". The guarded IsSupport* getters read it as False.
        ''' </summary>
        Private myCopy As String = String.Empty
        Private myPrint As String = String.Empty
        Private myScan As String = String.Empty
        Private myFax As String = String.Empty
        Private myFax2 As String = String.Empty
        ''' <summary>
        ''' CStr(False) yields "False", so a new instance reports False from IsSupportSipAdapter.
        ''' That getter has no empty-string guard, so any text stored here must be accepted by
        ''' CBool.
        ''' </summary>
        Private mySipAdapter As String = CStr(False)
        Private myIfax As String = CStr(False)

        ''' <summary>
        ''' Starts as "Off", so IsSupportIpAddressFax reads False until set. Constants may be
        ''' declared after the fields that use them.
        ''' </summary>
        Private myIpAddressFax As String = FUNC_STAUS_OFF
        Private myUsbHostBoard As String = FUNC_STAUS_OFF
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' A property named Copy would clash with the Copy function below, so the text for the copy
        ''' function lives under CopyInfo. CopyInfo is also the XML element name.
        ''' </summary>
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                myCopy = value
            End Set
        End Property

        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property

        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal value As String)
                myScan = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal value As String)
                myFax = value
            End Set
        End Property

        Public Property Fax2() As String
            Get
                Return myFax2
            End Get
            Set(ByVal value As String)
                myFax2 = value
            End Set
        End Property

        Public Property SipAdapter() As String
            Get
                Return mySipAdapter
            End Get
            Set(ByVal value As String)
                mySipAdapter = value
            End Set
        End Property

        Public Property Ifax() As String
            Get
                Return myIfax
            End Get
            Set(ByVal value As String)
                myIfax = value
            End Set
        End Property

        Public Property IpAddressFax() As String
            Get
                Return myIpAddressFax
            End Get
            Set(ByVal value As String)
                myIpAddressFax = value
            End Set
        End Property

        Public Property UsbHostBoard() As String
            Get
                Return myUsbHostBoard
            End Get
            Set(ByVal value As String)
                myUsbHostBoard = value
            End Set
        End Property

        ''' <summary>
        ''' All defaults come from the field initialisers. XmlSerializer requires this public
        ''' parameterless constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies the nine stored strings as they are, so the copy's Boolean views match the
        ''' original's, including text that the Boolean setters would never produce, such as "1".
        ''' </summary>
        Public Function Copy() As CSupportFunction
            Dim newObjInfo As CSupportFunction = New CSupportFunction()

            With newObjInfo
                .CopyInfo = CopyInfo
                .Print = Print
                .Scan = Scan
                .Fax = Fax
                .Fax2 = Fax2
                .SipAdapter = SipAdapter
                .Ifax = Ifax
                .IpAddressFax = IpAddressFax
                .UsbHostBoard = UsbHostBoard
            End With
            Return newObjInfo
        End Function

        ''' <summary>
        ''' Compares the stored text, not the Boolean views. So "True" and "true" differ here even
        ''' though IsSupportCopy reads both as True. Likewise, "On" and an empty IpAddressFax differ
        ''' although both read True.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            With objInfo
                If Not CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Print.Equals(.Print) Then
                    Return False
                End If
                If Not Scan.Equals(.Scan) Then
                    Return False
                End If
                If Not Fax.Equals(.Fax) Then
                    Return False
                End If
                If Not Fax2.Equals(.Fax2) Then
                    Return False
                End If
                If Not SipAdapter.Equals(.SipAdapter) Then
                    Return False
                End If
                If Not Ifax.Equals(.Ifax) Then
                    Return False
                End If
                If Not IpAddressFax.Equals(.IpAddressFax) Then
                    Return False
                End If
                If Not UsbHostBoard.Equals(.UsbHostBoard) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the flag appears once, as the
        ''' CopyInfo string.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text where
                ' non-zero means True. Other text raises InvalidCastException. Copy, Print, Scan,
                ' Fax and Fax2 start as String.Empty, which their getters read as False until a
                ' value has been stored.
                Return myCopy <> "" AndAlso CBool(myCopy)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", which the getter's CBool reads back
                ' unchanged. After this set, Equals compares that exact text, even if the XML held
                ' "true" or "1".
                myCopy = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                ' Same guard as IsSupportCopy: empty text reads False instead of reaching CBool.
                Return myPrint <> "" AndAlso CBool(myPrint)
            End Get
            Set(ByVal value As Boolean)
                myPrint = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return myScan <> "" AndAlso CBool(myScan)
            End Get
            Set(ByVal value As Boolean)
                myScan = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                Return myFax <> "" AndAlso CBool(myFax)
            End Get
            Set(ByVal value As Boolean)
                myFax = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                ' Backs the Fax2 string. The Boolean property name ends in 2nd while the XML
                ' element follows the property name Fax2.
                Return myFax2 <> "" AndAlso CBool(myFax2)
            End Get
            Set(ByVal value As Boolean)
                myFax2 = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                ' No empty-string guard here. The field starts as "False" and the setter stores
                ' only "True" or "False". Text stored through SipAdapter must also suit CBool; for
                ' example, "1" reads True and "0" reads False.
                Return CBool(mySipAdapter)
            End Get
            Set(ByVal value As Boolean)
                mySipAdapter = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                ' Same unguarded conversion as IsSupportSipAdapter. Ifax also starts as "False",
                ' so a new instance reads False.
                Return CBool(myIfax)
            End Get
            Set(ByVal value As Boolean)
                myIfax = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportIpAddressFax() As Boolean
            Get
                ' Only the exact text "Off" reads False. "On", an empty string or any other text
                ' reads True. The setter below writes only "On" or "Off".
                If myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myIpAddressFax = FUNC_STAUS_ON
                Else
                    myIpAddressFax = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportUsbHostBoard() As Boolean
            Get
                ' Same rule as IsSupportIpAddressFax: the field starts as "Off", so a new instance
                ' reads False, and any other text reads True.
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
    ''' SASF0006
    ''' </summary>
    <XmlType(TypeName:="UserContact")> _
    Public Class CUserContanct
        ''' <summary>
        ''' Four text fields starting as String.Empty. The class keeps its spelling in code, while
        ''' the XmlType attribute names the type UserContact in XML.
        ''' </summary>
        Private myContact As String = String.Empty
        Private myName As String = String.Empty
        Private myLocation As String = String.Empty
        Private myInternalNumber As String = String.Empty

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Contact() As String
            Get
                Return myContact
            End Get
            Set(ByVal value As String)
                myContact = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Property InternalNumber() As String
            Get
                Return myInternalNumber
            End Get
            Set(ByVal value As String)
                myInternalNumber = value
            End Set
        End Property

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Function Copy() As CUserContanct
            ' Assigning the four strings gives a full, independent copy, since the class holds
            ' only immutable strings.
            Dim newObjInfo As CUserContanct = New CUserContanct()

            With newObjInfo
                .Contact = Contact
                .Name = Name
                .Location = Location
                .InternalNumber = InternalNumber
            End With
            Return newObjInfo
        End Function

        ''' <summary>
        ''' SASF0006
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
            ' Ordinal checks in declaration order. Two contacts that differ only in Location pass
            ' the first two checks and return False at the third. objInfo and every property on
            ' this instance must be non-Nothing.
            With objInfo
                If Not Contact.Equals(.Contact) Then
                    Return False
                End If
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                If Not Location.Equals(.Location) Then
                    Return False
                End If
                If Not InternalNumber.Equals(.InternalNumber) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' SASF0006
    ''' </summary>
    <XmlType(TypeName:="Version")> _
    Public Class CVersion
        ''' <summary>
        ''' A name and code text pair, serialized under the type name Version set by the XmlType
        ''' attribute.
        ''' </summary>
        Private myName As String = String.Empty
        Private myCode As String = String.Empty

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

        ''' <summary>
        ''' Copies both strings, which is a complete copy for a class holding only immutable text.
        ''' </summary>
        Public Function Copy() As CVersion
            Dim newObjInfo As CVersion = New CVersion()

            With newObjInfo
                .Name = Name
                .Code = Code
            End With
            Return newObjInfo
        End Function

        ''' <summary>
        ''' Equal only when both Name and Code match exactly. For example, equal names with codes
        ''' "1.0" and "1.00" give False at the second check. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean
            With objInfo
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                If Not Code.Equals(.Code) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
