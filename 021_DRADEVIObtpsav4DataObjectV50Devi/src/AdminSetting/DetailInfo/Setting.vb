' Holds device administration details (general device info, contact info, installed options and
' scanner colour space) as plain data objects that XmlSerializer maps to and from XML through the
' attributes on each type and property. Each class pairs a Copy method, which builds a new
' instance, assigns string values directly and calls Copy on every nested object, with a typed
' Equals overload that compares each property in turn and returns False at the first mismatch.
' Nested types such as CHdd, CSsd, CCommonTime and CVersionCollection supply their own Copy and
' Equals, so both operations recurse through them. The string properties default to values that
' are not Nothing, so a newly constructed instance can be compared at once.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

#End Region

Namespace AdminSetting.DetailInfo


    ''' <summary>
    ''' Top-level record for one device's general information, placed in the XML namespace given
    ''' here. Copy and Equals must both be updated whenever a property is added, or copies will
    ''' silently drop the new value and comparisons will ignore it.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        Public Property Company As String = ""
        Public Property Oem As String = ""
        Public Property ProductName As String = ""
        Public Property ProductID As String = ""
        Public Property SerialNumber As String = ""
        Public Property ExternalIfMode As String = ""
        Public Property GeneralContact As New CGeneralContact
        ''' <summary>
        ''' The XML element is named UserContact while the property keeps the name UserContanct, so
        ''' serialized documents and code refer to this value by different names.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct As New CUserContanct
        Public Property Time As New CCommonTime
        Public Property GreekEnable As String = ""
        Public Property HebrewEnable As String = ""
        Public Property MarketArea As String = ""
        Public Property MarketArea2 As String = ""
        ''' <summary>
        ''' Unlike the other string properties, which start empty, this one starts as "OT". A fresh
        ''' instance therefore differs under Equals from one whose FaxMarketArea was set to "".
        ''' </summary>
        Public Property FaxMarketArea As String = FaxMarketArea_OT
        Public Property Fls As String = ""
        Public Property Type8K As String = ""
        Public Property Type16K As String = ""
        Public Property VersionList As New CVersionCollection
        Public Property DeviceID As String = ""

        ''' <summary>
        ''' These constants are only named string values for MarketArea. Nothing in this class
        ''' restricts the property to them, and any string is stored and compared as it is.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary>
        ''' MarketArea2 reuses the same three region strings as MarketArea and adds Others1 through
        ''' Others5, so a value such as "Japan" is valid for either property.
        ''' </summary>
        Public Const MarketArea2_Japan As String = "Japan"
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"

        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' Two-letter codes offered for FaxMarketArea. "OT" is the one used as the property's
        ''' default.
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
        ''' Returns a new instance whose strings are assigned directly, which is enough because .NET
        ''' strings are immutable. GeneralContact, UserContanct, Time and VersionList are copied
        ''' through their own Copy methods instead of being assigned, so this method does not hand
        ''' the copy the same child object references.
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
                .GeneralContact = Me.GeneralContact.Copy
                .UserContanct = Me.UserContanct.Copy
                .Time = Me.Time.Copy
                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable
                .MarketArea = Me.MarketArea
                .MarketArea2 = Me.MarketArea2
                .FaxMarketArea = Me.FaxMarketArea
                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K
                .VersionList = Me.VersionList.Copy
                .DeviceID = Me.DeviceID

            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This is an Overloads method and does not override Object.Equals. A call made through an
        ''' Object reference, or by a collection that uses the default comparer, still uses
        ''' reference equality. The string comparisons are ordinal and case-sensitive, so "japan"
        ''' does not equal "Japan". The properties on this instance must not be Nothing, and objInfo
        ''' must not be Nothing, because each check dereferences both.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                If Not Me.Company.Equals(.Company) Then Return False
                If Not Me.Oem.Equals(.Oem) Then Return False
                If Not Me.ProductName.Equals(.ProductName) Then Return False
                If Not Me.ProductID.Equals(.ProductID) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then Return False
                If Not Me.GeneralContact.Equals(.GeneralContact) Then Return False
                If Not Me.UserContanct.Equals(.UserContanct) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
                If Not Me.GreekEnable.Equals(.GreekEnable) Then Return False
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then Return False
                If Not Me.MarketArea.Equals(.MarketArea) Then Return False
                If Not Me.MarketArea2.Equals(.MarketArea2) Then Return False
                If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then Return False
                If Not Me.Fls.Equals(.Fls) Then Return False
                If Not Me.Type8K.Equals(.Type8K) Then Return False
                If Not Me.Type16K.Equals(.Type16K) Then Return False
                If Not Me.VersionList.Equals(.VersionList) Then Return False
                If Not Me.DeviceID.Equals(.DeviceID) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Serialized under the XML type name GeneralContact. Every field is free text that defaults to
    ''' "", so two new instances compare equal.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        Public Property SiteName As String = ""
        Public Property Info As String = ""
        Public Property ProductHelpUrl As String = ""
        Public Property CorpUrl As String = ""
        Public Property SupplyInfo As String = ""
        Public Property PhoneNumber As String = ""
        Public Property EmailAddress As String = ""
        Public Property UtilityLink As String = ""
        Public Property OnlineHelpUrl As String = ""
        Public Property DriverUrl As String = ""

        ''' <summary>
        ''' All members are strings, so assigning each one gives a copy that does not depend on this
        ''' instance.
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
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares all ten strings ordinally in declaration order and stops at the first
        ''' difference. For example, when only DriverUrl differs, all nine earlier checks pass and
        ''' the last one returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If Not Me.SiteName.Equals(.SiteName) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then Return False
                If Not Me.CorpUrl.Equals(.CorpUrl) Then Return False
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then Return False
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then Return False
                If Not Me.EmailAddress.Equals(.EmailAddress) Then Return False
                If Not Me.UtilityLink.Equals(.UtilityLink) Then Return False
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then Return False
                If Not Me.DriverUrl.Equals(.DriverUrl) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Describes the installed or attachable options and is serialized under the XML type name
    ''' Option. InputUnit and OutputUnit are written as the elements Input and Output.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        Public Property Hdd As New CHdd
        Public Property Ssd As New CSsd
        Public Property Memory As New CMemory
        Public Property Duplex As New CDuplex
        Public Property Adf As New CAdf
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit As New CInputUnit
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit As New COutputUnit
        Public Property Kmrds As String = ""
        Public Property ExternalTrackManagementDevice As String = ""
        Public Property KeyCounter As String = ""
        Public Property CardAuthenticationDevice As String = ""
        Public Property BiometricAuthenticationDevice As String = ""
        Public Property LoadableDevice As String = ""
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType As New CEnableCardType
        Public Property BiometricAuthDeviceType As String = ""

        ''' <summary>
        ''' On and Off are offered as string values for the switch-like properties such as Kmrds or
        ''' KeyCounter. As with the other constants, the properties themselves accept any string.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        ''' <summary>
        ''' The seven nested option objects (Hdd, Ssd, Memory, Duplex, Adf, InputUnit and
        ''' EnableCardType, plus OutputUnit) are duplicated through their own Copy methods. The
        ''' plain strings are assigned directly.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim objInfo As New CLoadingOption

            With objInfo
                .Hdd = Me.Hdd.Copy
                .Ssd = Me.Ssd.Copy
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
                .LoadableDevice = Me.LoadableDevice
                .EnableCardType = Me.EnableCardType.Copy
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Both the nested objects and the strings are compared in declaration order. The result is
        ''' True only if every pair matches, and the nested comparisons use each type's own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                If Not Me.Hdd.Equals(.Hdd) Then Return False
                If Not Me.Ssd.Equals(.Ssd) Then Return False
                If Not Me.Memory.Equals(.Memory) Then Return False
                If Not Me.Duplex.Equals(.Duplex) Then Return False
                If Not Me.Adf.Equals(.Adf) Then Return False
                If Not Me.InputUnit.Equals(.InputUnit) Then Return False
                If Not Me.OutputUnit.Equals(.OutputUnit) Then Return False
                If Not Me.Kmrds.Equals(.Kmrds) Then Return False
                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then Return False
                If Not Me.KeyCounter.Equals(.KeyCounter) Then Return False
                If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then Return False
                If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then Return False
                If Not Me.LoadableDevice.Equals(.LoadableDevice) Then Return False
                If Not Me.EnableCardType.Equals(.EnableCardType) Then Return False
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Check whether have installed Hdd, or support Ssd OEM.
        ''' </summary>
        ''' <returns>Have installed Hdd, or support Ssd OEM</returns>
        Public Function IsSupportHddFunction() As Boolean
            ' Hdd is checked first, so an installed Hdd returns True whatever the SSD state is.
            ' Without one, the result is True only when GetSsdType returns Ssd1G, and any other
            ' SSD type gives False.
            If Me.Hdd.IsInstalled Then
                Return True
            ElseIf Me.Ssd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class

    ''' <summary>
    ''' Carries no XmlType attribute, so XmlSerializer uses the class name CSensor as the type name.
    ''' </summary>
    Public Class CSensor
        Private Const COLORSPACE_COLOR As String = "FullColor"

        ''' <summary>
        ''' There is no initializer here. The constructor gives this property its default, and
        ''' XmlSerializer calls that parameterless constructor, so "FullColor" remains when the XML
        ''' omits the element.
        ''' </summary>
        Public Property ColorSpace As String

        Public Sub New()
            ColorSpace = COLORSPACE_COLOR
        End Sub

        ''' <summary>
        ''' ColorSpace is a single immutable string, so copying the reference is enough to make the
        ''' new sensor independent of this one.
        ''' </summary>
        Public Function Copy() As CSensor
            Dim scanner As New CSensor
            scanner.ColorSpace = Me.ColorSpace
            Return scanner
        End Function

        ''' <summary>
        ''' Compares ColorSpace ordinally and case-sensitively. IsColor tolerates Nothing, but this
        ''' comparison needs ColorSpace on this instance to be set.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean

            If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then Return False

            Return True
        End Function

        ''' <summary>
        ''' True only when ColorSpace is exactly "FullColor". Nothing, "" and any other spelling,
        ''' such as "fullcolor", all return False, so the check is case-sensitive.
        ''' </summary>
        Public ReadOnly Property IsColor As Boolean
            Get
                If Me.ColorSpace Is Nothing OrElse "".Equals(Me.ColorSpace) Then Return False
                If COLORSPACE_COLOR.Equals(Me.ColorSpace) Then Return True

                Return False

            End Get

        End Property

    End Class

End Namespace
