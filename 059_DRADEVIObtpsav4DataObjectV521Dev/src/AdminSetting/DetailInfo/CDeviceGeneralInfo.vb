' Holds a set of string settings, such as company, product, serial number and market areas,
' together with nested contact, time and version objects, as XML-serializable data with
' member-wise Copy and Equals. CDeviceGeneralInfo owns a CGeneralContact, a CUserContanct, a
' CCommonTime and a CVersionCollection, and its Copy and Equals pass those parts to their own Copy
' and Equals while handling its strings directly. CGeneralContact follows the same pattern for ten
' string fields. The public constants give named string values for MarketArea, MarketArea2, Fls
' and FaxMarketArea, but the setters store any text without checking against them. Both
' constructors fill every string and create every nested object, which lets Copy and Equals run on
' a fresh or partly deserialized object.
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common


Namespace AdminSetting.DetailInfo


    ''' <summary>
    ''' Places this type in the given XML namespace, so any stored or exchanged XML must use the
    ''' same namespace string to be read back.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV521.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ' Market Area (*Basic Spec change request 065 *)
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ' Market Area2 (*Basic Spec change request 093 *)
        Public Const MarketArea2_Japan As String = "Japan"
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        ''' <summary>
        ''' MarketArea2 repeats the three MarketArea strings with identical values and adds Others1
        ''' to Others5, so text such as "Japan" is a valid value for either property.
        ''' </summary>
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"

        ' Fls ( *Basic Spec change request 093 *)
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"


        ''' <summary>
        ''' Two-letter codes for FaxMarketArea. FaxMarketArea_OT is the one the constructor assigns,
        ''' so an object never given a fax area reports "OT" rather than an empty string.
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
        '(v5.2.0) We must add ability for PSA app to support new device RU for fax market area setting value.
        Public Const FaxMarketArea_RU As String = "RU"


        ''' <summary>
        ''' Every string field starts as "" in the constructor, so the instance Equals calls in
        ''' Equals only meet Nothing if a setter has been given Nothing.
        ''' </summary>
        Private myCompany As String
        Private myOem As String
        Private myProductName As String
        Private myProductID As String
        Private mySerialNumber As String
        Private myExternalIfMode As String
        ''' <summary>
        ''' The constructor creates these three objects for each instance, and Copy replaces them
        ''' with the results of their own Copy methods rather than sharing them.
        ''' </summary>
        Private myGeneralContact As CGeneralContact
        Private myUserContanct As CUserContanct
        Private myTime As CCommonTime
        Private myGreekEnable As String
        Private myHebrewEnable As String
        Private myMarketArea As String
        Private myMarketArea2 As String
        Private myFaxMarketArea As String
        Private myFls As String
        Private myType8K As String
        Private myType16K As String
        ''' <summary>
        ''' The version entries are copied and compared only through the collection's own Copy and
        ''' Equals.
        ''' </summary>
        Private myVersionList As CVersionCollection
        Private myDeviceID As String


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


        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                myGeneralContact = value
            End Set
        End Property


        ''' <summary>
        ''' Serializes under the element name "UserContact" while the property keeps the spelling
        ''' UserContanct. Renaming the property alone would not change the XML, but removing this
        ''' attribute would make the element name UserContanct.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="UserContact")> _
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


        Public Property MarketArea2() As String
            Get
                Return myMarketArea2
            End Get
            Set(ByVal value As String)
                myMarketArea2 = value
            End Set
        End Property

        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal value As String)
                myFaxMarketArea = value
            End Set
        End Property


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

        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal value As String)
                myDeviceID = value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless so that XmlSerializer can build the object before assigning the elements
        ''' it finds; any element missing from the XML keeps the default set here.
        ''' </summary>
        Public Sub New()
            myCompany = ""
            myOem = ""
            myProductName = ""
            myProductID = ""
            mySerialNumber = ""
            myExternalIfMode = ""
            myGeneralContact = New CGeneralContact()
            myUserContanct = New CUserContanct
            myTime = New CCommonTime
            myGreekEnable = ""
            myHebrewEnable = ""
            myMarketArea = ""
            myMarketArea2 = ""
            ' This is the only non-empty string default. An object read from XML without a
            ' FaxMarketArea element holds "OT", so it compares unequal to one whose fax area was
            ' set to "".
            myFaxMarketArea = FaxMarketArea_OT
            myFls = ""
            myType8K = ""
            myType16K = ""
            myVersionList = New CVersionCollection()
            myDeviceID = ""
        End Sub


        ''' <summary>
        ''' Builds a new instance and overwrites every default from the constructor. Strings are
        ''' assigned directly, which is enough because .NET strings cannot be changed in place,
        ''' while the four object members are replaced by the results of their own Copy methods.
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            Dim info As New CDeviceGeneralInfo()
            With info
                .Company = Company
                .Oem = Oem
                .ProductName = ProductName
                .ProductID = ProductID
                .SerialNumber = SerialNumber
                .ExternalIfMode = ExternalIfMode
                .GeneralContact = GeneralContact.Copy
                .UserContanct = UserContanct.Copy
                .Time = Time.Copy
                .GreekEnable = GreekEnable
                .HebrewEnable = HebrewEnable
                .MarketArea = MarketArea
                .MarketArea2 = MarketArea2
                .FaxMarketArea = FaxMarketArea
                .Fls = Fls
                .Type8K = Type8K
                .Type16K = Type16K
                .VersionList = VersionList.Copy()
                .DeviceID = DeviceID
            End With
            Return info
        End Function

        ''' <summary>
        ''' Compares all nineteen members in declaration order and returns False at the first
        ''' difference. objInfo must not be Nothing, and every member on this side must be set,
        ''' because each check calls Equals on this object's value; for string members, a Nothing on
        ''' the objInfo side simply makes that check False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive: "Japan" against "japan" returns
                ' False, and "" against Nothing also returns False.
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
                ' Nested members are compared by their own Equals, so for GeneralContact the ten
                ' checks of CGeneralContact.Equals below decide this step.
                If Not GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If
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
                If Not MarketArea2.Equals(.MarketArea2) Then
                    Return False
                End If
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
                ' VersionList equality rests entirely on CVersionCollection.Equals, including how
                ' that method treats the order of items.
                If Not VersionList.Equals(.VersionList) Then
                    Return False
                End If
                If Not DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class


    ''' <summary>
    ''' Serialized under the XML type name "GeneralContact" instead of the class name
    ''' CGeneralContact.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="GeneralContact")> _
    Public Class CGeneralContact
        ''' <summary>
        ''' Ten string settings, each initialised to "" by the constructor and handled alike by Copy
        ''' and Equals.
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

        '(v4.0)
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal value As String)
                myOnlineHelpUrl = value
            End Set
        End Property

        '(v4.0)
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal value As String)
                myDriverUrl = value
            End Set
        End Property

        ''' <summary>
        ''' Starting every field at "" lets Equals call String.Equals on each field of a fresh
        ''' object, or of one deserialized from XML that lacks some elements.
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

        '/ <summary>
        '/ Copy class
        '/ </summary>
        Public Function Copy() As CGeneralContact
            ' Makes a new contact and assigns each of the ten strings; because strings are
            ' immutable, sharing them leaves the two objects independent.
            Dim info As New CGeneralContact()
            With info
                .SiteName = SiteName
                ' Me is required here. VB names are case-insensitive, so a bare Info in this
                ' method would bind to the local variable info, a CGeneralContact, which Option
                ' Strict will not assign to a String property.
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

        '/ <summary>
        '/ Compare 2 class
        '/ </summary>
        '/ <param name="objInfo">right value</param>
        '/ <returns>true:equal</returns>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' objInfo must not be Nothing. Fields are checked in declaration order, and the first
            ' ordinal, case-sensitive mismatch returns False, so "Help" and "help" count as
            ' different.
            With objInfo
                If Not SiteName.Equals(.SiteName) Then
                    Return False
                End If
                ' Unlike in Copy, no local named info exists here, so Info resolves to the
                ' property.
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
            Return True
        End Function

    End Class


End Namespace
