' Defines XML-serializable data objects for a device's general information, contacts, installed
' options, sensor color space, supported functions and version list. CDeviceGeneralInfo holds one
' CGeneralContact, one CUserContanct, a CCommonTime and a CVersionCollection of CVersion items,
' and its constructor creates each of them so none starts as Nothing. Each class except the
' collection follows one pattern: New seeds fields with empty strings or fixed defaults, and Copy
' builds a fresh instance and fills it through the property setters, using each child's own Copy.
' Equals walks the fields in declaration order and returns False at the first mismatch. XmlType
' and XmlElement attributes fix the names XmlSerializer writes, so renaming a property changes the
' XML wherever no attribute pins the name.
Option Explicit On 
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Places the XML type in the DataObjectV40.Device.AdminSetting.DetailInfo namespace; the type
    ''' name stays CDeviceGeneralInfo because no TypeName is given.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' Every string field below starts empty in New except myFaxMarketArea, which starts as
        ''' FaxMarketArea_OT. Equals calls String.Equals on each one, so a field set to Nothing
        ''' through its setter makes Equals throw NullReferenceException.
        ''' </summary>
        Private myCompany As String                 ' Company
        Private myOem As String                     ' OEM
        Private myProductName As String             ' Product Name
        Private myProductID As String               ' Product ID
        Private mySerialNumber As String            ' Serial Number
        Private myExternalIfMode As String          ' External Output Interface Level
        ''' <summary>
        ''' These child objects are created in New, replaced by their own Copy results in Copy, and
        ''' compared through their own Equals, so none of them is checked for Nothing.
        ''' </summary>
        Private myGeneralContact As CGeneralContact ' General Contact
        Private myUserContanct As CUserContanct     ' User Contact
        Private myTime As Device.Common.CCommonTime ' Time
        Private myGreekEnable As String             ' Greek Enable
        Private myHebrewEnable As String            ' Hebrew Enable
        Private myMarketArea As String              ' Market Area
        Private myFaxMarketArea As String            ' Fax Market Area
        Private myFls As String                     ' FLS
        Private myType8K As String                  ' 8K Type
        Private myType16K As String                 ' 16K Type
        Private myVersionList As CVersionCollection ' Version List


        ' Market Area
        Public Const MarketArea_Japan As String = "Japan"
        ''' <summary>
        ''' These names are offered as values only; the MarketArea setter stores whatever string it
        ''' receives, and New leaves MarketArea empty, which matches none of them.
        ''' </summary>
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ' Fls
        Public Const Fls_Fls1 As String = "Fls1"
        ''' <summary>
        ''' Six values, Fls1 to Fls6. Nothing restricts the Fls property to them, and New starts it
        ''' as an empty string.
        ''' </summary>
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        ' Fax Market Area
        Public Const FaxMarketArea_JP As String = "JP"
        ''' <summary>
        ''' Two-letter values for FaxMarketArea, ending with OT, which New uses as the starting
        ''' value. Equals compares them case-sensitively, so "jp" and "JP" count as different.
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

        ''' <summary>
        ''' Properties declared without an access modifier are Public in a VB class, so
        ''' XmlSerializer reads and writes them just like the ones marked Public.
        ''' </summary>
        Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal value As String)
                myCompany = value
            End Set
        End Property

        Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal value As String)
                myOem = value
            End Set
        End Property

        Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal value As String)
                myProductName = value
            End Set
        End Property

        Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal value As String)
                myProductID = value
            End Set
        End Property

        Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property

        Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal value As String)
                myExternalIfMode = value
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
        ''' The XML element is named UserContact whatever the property is called; without this
        ''' attribute XmlSerializer would use the property name, and documents written earlier would
        ''' no longer fill this property.
        ''' </summary>
        <XmlElement(ElementName:="UserContact")> _
        Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        Property Time() As Device.Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myTime = Value
            End Set
        End Property

        Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property

        Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property


        Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property

        Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
        End Property

        Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property

        Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property

        Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes this as a VersionList element holding one Version element per item,
        ''' the item name coming from the XmlType attribute on CVersion.
        ''' </summary>
        Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer runs this constructor before assigning the elements it finds, so any
        ''' element missing from a document keeps the value set here.
        ''' </summary>
        Public Sub New()

            myCompany = ""
            myOem = ""
            myProductName = ""
            myProductID = ""
            mySerialNumber = ""
            myExternalIfMode = ""
            ' Creating the children here lets Copy and Equals call into them without a Nothing
            ' check.
            myGeneralContact = New CGeneralContact()
            myUserContanct = New CUserContanct()
            myTime = New Device.Common.CCommonTime
            myGreekEnable = ""
            myHebrewEnable = ""
            myMarketArea = ""
            ' The only field not started empty: a new object, or one read from XML that lacks this
            ' element, reports OT.
            myFaxMarketArea = FaxMarketArea_OT
            myFls = ""
            myType8K = ""
            myType16K = ""
            myVersionList = New CVersionCollection()

        End Sub

        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings cannot change in
        ''' place. The contacts and the version list are replaced by new objects from their own
        ''' Copy, so edits to the copy's contacts or versions leave this instance unchanged.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo

            ' Assigning to the function name sets the return value. New also creates fresh
            ' children, which the With block below replaces at once.
            Copy = New CDeviceGeneralInfo

            With Copy
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                ' A child set to Nothing by a caller raises NullReferenceException here before any
                ' copy is returned.
                .GeneralContact = GeneralContact.Copy
                .UserContanct = UserContanct.Copy
                .Time = Time.Copy
                .GreekEnable = GreekEnable
                .HebrewEnable = HebrewEnable
                .MarketArea = MarketArea
                .FaxMarketArea = FaxMarketArea
                .Fls = Fls
                .Type8K = Type8K
                .Type16K = Type16K
                .VersionList = VersionList.Copy
            End With

        End Function

        ''' <summary>
        ''' This is not an override of Object.Equals(Object), so code that compares through Object,
        ''' such as IList.Contains, still compares references. String fields use ordinal,
        ''' case-sensitive String.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' A Nothing argument makes the first member access throw NullReferenceException.
            With objInfo
                If Not (Me.Company.Equals(.Company) = True) Then Return False
                If Not (Me.Oem.Equals(.Oem) = True) Then Return False
                If Not (Me.ProductName.Equals(.ProductName) = True) Then Return False
                If Not (Me.ProductID.Equals(.ProductID) = True) Then Return False
                ' Example: two objects that are equal everywhere except SerialNumber "A1" versus
                ' "a1" return False here, and the fields after this one are never examined.
                If Not (Me.SerialNumber.Equals(.SerialNumber) = True) Then Return False
                If Not (Me.ExternalIfMode.Equals(.ExternalIfMode) = True) Then Return False
                ' Children compare through their own Equals, so equality is by content for the
                ' contacts and the version list, not by reference.
                If Not (Me.GeneralContact.Equals(.GeneralContact) = True) Then Return False
                If Not (Me.UserContanct.Equals(.UserContanct) = True) Then Return False
                If Not (Me.Time.Equals(.Time) = True) Then Return False
                If Not (Me.GreekEnable.Equals(.GreekEnable) = True) Then Return False
                If Not (Me.HebrewEnable.Equals(.HebrewEnable) = True) Then Return False
                If Not (Me.MarketArea.Equals(.MarketArea) = True) Then Return False
                If Not (Me.FaxMarketArea.Equals(.FaxMarketArea) = True) Then Return False
                If Not (Me.Fls.Equals(.Fls) = True) Then Return False
                If Not (Me.Type8K.Equals(.Type8K) = True) Then Return False
                If Not (Me.Type16K.Equals(.Type16K) = True) Then Return False
                ' Version lists must hold equal items in the same order; see
                ' CVersionCollection.Equals.
                If Not (Me.VersionList.Equals(.VersionList) = True) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' XmlSerializer sees this type as GeneralContact; unlike CDeviceGeneralInfo, no namespace is
    ''' given.
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        ''' <summary>
        ''' All ten strings start empty, and Copy and Equals handle them in this same declaration
        ''' order.
        ''' </summary>
        Private mySiteName As String           ' Site Name
        Private myInfo As String               ' Info
        Private myProductHelpUrl As String     ' Product Help URL
        Private myCorpUrl As String            ' Corp URL
        Private mySupplyInfo As String         ' Supply Info
        Private myPhoneNumber As String        ' Phone Number
        Private myEmailAddress As String       ' E-mail Address
        Private myUtilityLink As String        ' Utility Link
        Private myOnlineHelpUrl As String      ' Online Help URL
        Private myDriverUrl As String          ' Driver URL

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
        ''' Empty strings rather than Nothing let Equals call String.Equals on every field of a new
        ''' object.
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
        ''' Strings are shared with the source, which is enough because they are immutable; the
        ''' result shares no mutable state with this instance.
        ''' </summary>
        Public Function Copy() As CGeneralContact

            Copy = New CGeneralContact

            With Copy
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

        End Function

        ''' <summary>
        ''' Compares all ten fields with case-sensitive String.Equals and stops at the first
        ''' difference. A Nothing argument, or a field set to Nothing, raises
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            With objInfo
                If Not (Me.SiteName.Equals(.SiteName) = True) Then Return False
                If Not (Me.Info.Equals(.Info) = True) Then Return False
                If Not (Me.ProductHelpUrl.Equals(.ProductHelpUrl) = True) Then Return False
                If Not (Me.CorpUrl.Equals(.CorpUrl) = True) Then Return False
                If Not (Me.SupplyInfo.Equals(.SupplyInfo) = True) Then Return False
                If Not (Me.PhoneNumber.Equals(.PhoneNumber) = True) Then Return False
                If Not (Me.EmailAddress.Equals(.EmailAddress) = True) Then Return False
                If Not (Me.UtilityLink.Equals(.UtilityLink) = True) Then Return False
                If Not (Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = True) Then Return False
                If Not (Me.DriverUrl.Equals(.DriverUrl) = True) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Serialized under the XML type name Option. It holds six Parameter objects and five strings.
    ''' </summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' The Parameter objects are created in New and stay set unless a setter assigns Nothing;
        ''' Copy and Equals call into each one without a check.
        ''' </summary>
        Private myHdd As Parameter.CHdd
        Private myMemory As Parameter.CMemory
        Private myDuplex As Parameter.CDuplex
        Private myAdf As Parameter.CAdf
        Private myInputUnit As Parameter.CInputUnit
        Private myOutputUnit As Parameter.COutputUnit
        Private myKmrds As String
        Private myExternalTrackManagementDevice As String
        Private myKeyCounter As String
        Private myCardAuthenticationDevice As String
        Private myBiometricAuthenticationDevice As String

        Public Property Hdd() As Parameter.CHdd
            Get
                Return Me.myHdd
            End Get
            Set(ByVal Value As Parameter.CHdd)
                Me.myHdd = Value
            End Set
        End Property
        Public Property Memory() As Parameter.CMemory
            Get
                Return Me.myMemory
            End Get
            Set(ByVal Value As Parameter.CMemory)
                Me.myMemory = Value
            End Set
        End Property
        Public Property Duplex() As Parameter.CDuplex
            Get
                Return Me.myDuplex
            End Get
            Set(ByVal Value As Parameter.CDuplex)
                Me.myDuplex = Value
            End Set
        End Property
        Public Property Adf() As Parameter.CAdf
            Get
                Return Me.myAdf
            End Get
            Set(ByVal Value As Parameter.CAdf)
                Me.myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Written and read as element Input instead of InputUnit. Removing the attribute changes
        ''' the element name in the XML.
        ''' </summary>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As Parameter.CInputUnit
            Get
                Return Me.myInputUnit
            End Get
            Set(ByVal Value As Parameter.CInputUnit)
                Me.myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Written and read as element Output instead of OutputUnit, for the same reason as Input.
        ''' </summary>
        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As Parameter.COutputUnit
            Get
                Return Me.myOutputUnit
            End Get
            Set(ByVal Value As Parameter.COutputUnit)
                Me.myOutputUnit = Value
            End Set
        End Property

        Public Property Kmrds() As String
            Get
                Return Me.myKmrds
            End Get
            Set(ByVal Value As String)
                Me.myKmrds = Value
            End Set
        End Property

        Public Property ExternalTrackManagementDevice() As String
            Get
                Return Me.myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                Me.myExternalTrackManagementDevice = Value
            End Set
        End Property

        Public Property KeyCounter() As String
            Get
                Return Me.myKeyCounter
            End Get
            Set(ByVal Value As String)
                Me.myKeyCounter = Value
            End Set
        End Property

        Public Property CardAuthenticationDevice() As String
            Get
                Return Me.myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                Me.myCardAuthenticationDevice = Value
            End Set
        End Property

        Public Property BiometricAuthenticationDevice() As String
            Get
                Return Me.myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                Me.myBiometricAuthenticationDevice = Value
            End Set
        End Property

        Public Sub New()
            Me.myHdd = New Parameter.CHdd
            Me.myMemory = New Parameter.CMemory
            Me.myDuplex = New Parameter.CDuplex
            Me.myAdf = New Parameter.CAdf
            Me.myInputUnit = New Parameter.CInputUnit
            Me.myOutputUnit = New Parameter.COutputUnit
            Me.myKmrds = ""
            Me.myExternalTrackManagementDevice = ""
            Me.myKeyCounter = ""
            Me.myCardAuthenticationDevice = ""
            Me.myBiometricAuthenticationDevice = ""
        End Sub

        ''' <summary>
        ''' Each Parameter object is duplicated through its own Copy, and the five strings are
        ''' assigned as they are.
        ''' </summary>
        Public Function Copy() As CLoadingOption

            Copy = New CLoadingOption

            With Copy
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
        End Function

        ''' <summary>
        ''' Checks the six Parameter objects first, through their own Equals, then the five strings
        ''' case-sensitively. The first mismatch returns False, and a Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                If Not (Me.Hdd.Equals(.Hdd) = True) Then Return False
                If Not (Me.Memory.Equals(.Memory) = True) Then Return False
                If Not (Me.Duplex.Equals(.Duplex) = True) Then Return False
                If Not (Me.Adf.Equals(.Adf) = True) Then Return False
                If Not (Me.InputUnit.Equals(.InputUnit) = True) Then Return False
                If Not (Me.OutputUnit.Equals(.OutputUnit) = True) Then Return False
                If Not (Me.Kmrds.Equals(.Kmrds) = True) Then Return False
                If Not (Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = True) Then Return False
                If Not (Me.KeyCounter.Equals(.KeyCounter) = True) Then Return False
                If Not (Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = True) Then Return False
                If Not (Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = True) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds one color-space string and interprets it through IsColor. It has no XmlType attribute,
    ''' so XmlSerializer uses the class name CSensor.
    ''' </summary>
    Public Class CSensor

        ''' <summary>
        ''' The one value IsColor treats as color. New also uses it as the starting value, so a
        ''' fresh sensor reports IsColor True.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String


        Public Property ColorSpace() As String
            Get
                Return Me.myColorSpace
            End Get
            Set(ByVal Value As String)
                Me.myColorSpace = Value
            End Set
        End Property

        Public Sub New()
            Me.myColorSpace = COLORSPACE_COLOR
        End Sub

        ''' <summary>
        ''' ColorSpace is the only field, so the copy gives the same IsColor result as the source.
        ''' </summary>
        Public Function Copy() As CSensor

            Copy = New CSensor

            With Copy
                .ColorSpace = Me.ColorSpace
            End With
        End Function

        ''' <summary>
        ''' Case-sensitive match on ColorSpace: "fullcolor" and "FullColor" are not equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean

            With objInfo
                If Not (Me.ColorSpace.Equals(.ColorSpace) = True) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Computed from ColorSpace and read-only, so XmlSerializer skips it. Example: "FullColor"
        ''' gives True; Nothing, "" or "fullcolor" give False.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Nothing and the empty string return False directly, before any comparison.
                If Me.myColorSpace Is Nothing OrElse "".Equals(Me.myColorSpace) Then
                    Return False
                Else
                    If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                        Return True
                    End If
                End If
                ' Reached for any non-empty value other than FullColor.
                Return False
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each function's support flag is kept as a string so it serializes as text. The IsSupport
    ''' properties give Boolean views of the same fields and carry XmlIgnore, so the XML holds only
    ''' the string form.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction

        ''' <summary>
        ''' myCopy through myFax2 start empty, mySipAdapter and myIfax start as "False", and the
        ''' last two start as Off. The getters read these formats differently, as noted on each.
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

        ''' <summary>
        ''' Used only by IpAddressFax and UsbHostBoard; the other flags hold Boolean text such as
        ''' "True".
        ''' </summary>
        Const FUNC_STAUS_ON As String = "On"
        Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' Serialized as element CopyInfo, because XmlSerializer uses the property name. It backs
        ''' IsSupportCopy.
        ''' </summary>
        Property CopyInfo() As String
            Get
                Return Me.myCopy
            End Get
            Set(ByVal Value As String)
                Me.myCopy = Value
            End Set
        End Property

        Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal Value As String)
                Me.myPrint = Value
            End Set
        End Property

        Property Scan() As String
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As String)
                Me.myScan = Value
            End Set
        End Property

        Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As String)
                Me.myFax = Value
            End Set
        End Property

        Property Fax2() As String
            Get
                Return Me.myFax2
            End Get
            Set(ByVal Value As String)
                Me.myFax2 = Value
            End Set
        End Property

        Property SipAdapter() As String
            Get
                Return Me.mySipAdapter
            End Get
            Set(ByVal Value As String)
                Me.mySipAdapter = Value
            End Set
        End Property

        Property Ifax() As String
            Get
                Return Me.myIfax
            End Get
            Set(ByVal Value As String)
                Me.myIfax = Value
            End Set
        End Property

        Property IpAddressFax() As String
            Get
                Return Me.myIpAddressFax
            End Get
            Set(ByVal Value As String)
                Me.myIpAddressFax = Value
            End Set
        End Property

        Property UsbHostBoard() As String
            Get
                Return Me.myUsbHostBoard
            End Get
            Set(ByVal Value As String)
                Me.myUsbHostBoard = Value
            End Set
        End Property

        Public Sub New()

            Me.myCopy = ""
            Me.myPrint = ""
            Me.myScan = ""
            Me.myFax = ""
            Me.myFax2 = ""
            ' A Boolean assigned to a String field is converted to its text, so these two fields
            ' start as "False", which CBool reads back as False.
            Me.mySipAdapter = False
            Me.myIfax = False
            ' Starting as Off makes IsSupportIpAddressFax and IsSupportUsbHostBoard read False on
            ' a fresh object.
            Me.myIpAddressFax = FUNC_STAUS_OFF
            Me.myUsbHostBoard = FUNC_STAUS_OFF

        End Sub

        ''' <summary>
        ''' Copies the raw strings, so text such as "1" or "on" is carried over unchanged.
        ''' </summary>
        Public Function Copy() As CSupportFunction

            Copy = New CSupportFunction

            With Copy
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

        End Function

        ''' <summary>
        ''' Compares the raw strings, not the Boolean views: "True" and "1" both read as True
        ''' through IsSupportCopy, yet they count as different here.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            With objInfo
                If Not (Me.CopyInfo.Equals(.CopyInfo) = True) Then Return False
                If Not (Me.Print.Equals(.Print) = True) Then Return False
                If Not (Me.Scan.Equals(.Scan) = True) Then Return False
                If Not (Me.Fax.Equals(.Fax) = True) Then Return False
                If Not (Me.Fax2.Equals(.Fax2) = True) Then Return False
                If Not (Me.SipAdapter.Equals(.SipAdapter) = True) Then Return False
                If Not (Me.Ifax.Equals(.Ifax) = True) Then Return False
                If Not (Me.IpAddressFax.Equals(.IpAddressFax) = True) Then Return False
                If Not (Me.UsbHostBoard.Equals(.UsbHostBoard) = True) Then Return False
            End With

            Return True
        End Function

        <XmlIgnore()> _
        Property IsSupportCopy() As Boolean
            Get
                ' An empty string gives False. Otherwise CBool needs a string VB can convert, such
                ' as "True", "False" or a number like "1". Anything else throws InvalidCastException.
                Return Me.myCopy <> "" AndAlso CBool(Me.myCopy)
            End Get
            Set(ByVal Value As Boolean)
                ' Storing a Boolean into the String field writes "True" or "False", which the
                ' getter's CBool reads back unchanged.
                Me.myCopy = Value
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportPrint() As Boolean
            Get
                ' Same rule as IsSupportCopy: an empty string gives False, and any other text goes
                ' through CBool.
                Return Me.myPrint <> "" AndAlso CBool(Me.myPrint)
            End Get
            Set(ByVal Value As Boolean)
                Me.myPrint = Value
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportScan() As Boolean
            Get
                ' Same rule as IsSupportCopy: an empty string gives False, and any other text goes
                ' through CBool.
                Return Me.myScan <> "" AndAlso CBool(Me.myScan)
            End Get
            Set(ByVal Value As Boolean)
                Me.myScan = Value
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportFax() As Boolean
            Get
                ' Same rule as IsSupportCopy: an empty string gives False, and any other text goes
                ' through CBool.
                Return Me.myFax <> "" AndAlso CBool(Me.myFax)
            End Get
            Set(ByVal Value As Boolean)
                Me.myFax = Value
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportFax2nd() As Boolean
            Get
                ' Same rule as IsSupportCopy, applied to the Fax2 string.
                Return Me.myFax2 <> "" AndAlso CBool(Me.myFax2)
            End Get
            Set(ByVal Value As Boolean)
                Me.myFax2 = Value
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportSipAdapter() As Boolean
            Get
                ' This getter has no empty-string check. New seeds "False", but an empty
                ' SipAdapter, for example from an empty XML element, reaches CBool and raises
                ' InvalidCastException.
                Return CBool(Me.mySipAdapter)
            End Get
            Set(ByVal Value As Boolean)
                Me.mySipAdapter = Value
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportIfax() As Boolean
            Get
                ' Like IsSupportSipAdapter, the text goes straight to CBool, so it must be
                ' convertible, such as "True", "False" or a number.
                Return CBool(Me.myIfax)
            End Get
            Set(ByVal Value As Boolean)
                Me.myIfax = Value
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportIpAddressFax() As Boolean
            Get
                ' Any text other than Off counts as supported. Example: "On" and "" both return
                ' True; only a value equal to Off returns False.
                If Me.myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Writes On or Off, so values set through this property read back correctly. Other
                ' text can still arrive through IpAddressFax or XML.
                If Value = True Then
                    Me.myIpAddressFax = FUNC_STAUS_ON
                Else
                    Me.myIpAddressFax = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Property IsSupportUsbHostBoard() As Boolean
            Get
                ' Same rule as IsSupportIpAddressFax: anything but Off reads as True.
                If Me.myUsbHostBoard = FUNC_STAUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myUsbHostBoard = FUNC_STAUS_ON
                Else
                    Me.myUsbHostBoard = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' XmlSerializer sees this type as UserContact, the same name CDeviceGeneralInfo gives the
    ''' element for this property.
    ''' </summary>
    <XmlType(TypeName:="UserContact")> _
    Public Class CUserContanct
        Private myContact As String
        Private myName As String
        Private myLocation As String
        Private myInternalNumber As String

        Public Property Contact() As String
            Get
                Return Me.myContact
            End Get
            Set(ByVal Value As String)
                Me.myContact = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property Location() As String
            Get
                Return Me.myLocation
            End Get
            Set(ByVal Value As String)
                Me.myLocation = Value
            End Set
        End Property

        Public Property InternalNumber() As String
            Get
                Return Me.myInternalNumber
            End Get
            Set(ByVal Value As String)
                Me.myInternalNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings let Equals call String.Equals on every field of a new object.
        ''' </summary>
        Public Sub New()
            Me.myContact = ""
            Me.myName = ""
            Me.myLocation = ""
            Me.myInternalNumber = ""
        End Sub

        Public Function Copy() As CUserContanct

            Copy = New CUserContanct

            With Copy
                .Contact = Me.Contact
                .Name = Me.Name
                .Location = Me.Location
                .InternalNumber = Me.InternalNumber
            End With
        End Function

        ''' <summary>
        ''' Four case-sensitive string comparisons in declaration order. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
            With objInfo
                If Not (Me.Contact.Equals(.Contact) = True) Then Return False
                If Not (Me.Name.Equals(.Name) = True) Then Return False
                If Not (Me.Location.Equals(.Location) = True) Then Return False
                If Not (Me.InternalNumber.Equals(.InternalNumber) = True) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' A name and code string pair; XmlSerializer writes each item of CVersionCollection as a
    ''' Version element.
    ''' </summary>
    <XmlType(TypeName:="Version")> _
    Public Class CVersion

        Private myName As String       ' Name
        Private myCode As String       ' Code

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property Code() As String
            Get
                Return Me.myCode
            End Get
            Set(ByVal Value As String)
                Me.myCode = Value
            End Set
        End Property

        Public Sub New()
            Me.myName = ""
            Me.myCode = ""
        End Sub

        Public Function Copy() As CVersion
            Copy = New CVersion

            With Copy
                .Name = Me.Name
                .Code = Me.Code
            End With
        End Function

        ''' <summary>
        ''' Content equality, used by CVersionCollection.Equals. It is not an override of
        ''' Object.Equals, so IndexOf, Contains and Remove on the collection do not use it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean
            With objInfo
                If Not (Me.Name.Equals(.Name) = True) Then Return False
                If Not (Me.Code.Equals(.Code) = True) Then Return False
            End With

            Return True
        End Function
    End Class


    ''' <summary>
    ''' Typed wrapper over CollectionBase that keeps CVersion items in insertion order; order
    ''' matters to Equals.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminSetting.DetailInfo")> _
    Public Class CVersionCollection
        Inherits CollectionBase

        ''' <summary>
        ''' XmlSerializer reads items through this Int32 indexer and adds them through Add when
        ''' deserializing, so both must stay public. An index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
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
        ''' Returns the zero-based position of the new item, for example 0 for the first item added
        ''' to an empty collection. CollectionBase's default validation rejects Nothing with
        ''' ArgumentNullException, so Copy and Equals can call into every element.
        ''' </summary>
        Public Function Add(ByVal value As CVersion) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matches by reference, because CVersion does not override Object.Equals: a different
        ''' CVersion with the same Name and Code gives -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CVersion) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Also matches by reference. CollectionBase raises ArgumentException when the instance is
        ''' not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CVersion)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Matches by reference, so an equal-content but separate CVersion returns False.
        ''' </summary>
        Public Function Contains(ByVal value As CVersion) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new collection holding each item's Copy in the same order; an empty collection
        ''' yields an empty copy.
        ''' </summary>
        Public Function Copy() As CVersionCollection
            Copy = New CVersionCollection

            For i As Integer = 0 To Me.Count - 1
                ' Me(i) goes through the default Item property.
                Copy.Add(Me(i).Copy)
            Next
        End Function

        ''' <summary>
        ''' Requires equal counts and equal items at every index. Example: [A, B] against [A, B]
        ''' gives True, against [B, A] gives False at index 0, and against [A] gives False at the
        ''' count check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
            ' The only Equals in this file that returns False for a Nothing argument instead of
            ' throwing.
            If objInfo Is Nothing Then Return False

            If Not (objInfo.Count = Me.Count) Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Calls CVersion.Equals on the argument's item with this collection's item,
                ' comparing Name and then Code case-sensitively.
                If Not (objInfo.Item(i).Equals(Me.Item(i)) = True) Then Return False
            Next

            Return True
        End Function

    End Class

End Namespace
