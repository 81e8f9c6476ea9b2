' Holds device administration detail data as plain objects that XmlSerializer can read and write:
' controller-related collections, general device identity and contact details, installed hardware
' options, and a sensor colour setting. Each class keeps its state in private fields with starting
' values and exposes it through get/set properties, which are what the serializer uses; the public
' constants are static and are never written to XML. Every class offers a Copy that builds a new
' instance and fills it property by property, and a typed Equals that compares property by
' property and stops at the first difference. Nested objects are copied and compared through their
' own Copy and Equals, so one call on an outer object reaches every object it holds. No setter
' checks its value, so the constants only document values that callers are expected to use.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' The XmlType attribute places this type in the given XML namespace, so serialized output
    ''' qualifies its elements with that namespace. The three collections below start as new
    ''' instances, so a newly constructed object, or one deserialized from XML that lacks a list
    ''' element, still returns a non-null collection from each property.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.AdminSetting.DetailInfo")> Public Class CControllerInfList
        ''' <summary>
        ''' Created at construction. Copy and Equals call members on this collection without a null
        ''' check, so it is expected to stay non-null.
        ''' </summary>
        Private myControllerDetailList As New CControllerDetailCollection
        Private myReportPrintList As New CReportPrintCollection
        Private myPdlInfoList As New CPdlInfoCollection

        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                ' Accepts any reference, including Nothing. A Nothing stored here makes Copy and
                ' Equals on this instance throw NullReferenceException, because both call
                ' ControllerDetailList members directly.
                myControllerDetailList = value
            End Set
        End Property

        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                ' Same rule as ControllerDetailList: Copy and Equals dereference this collection,
                ' so it must be non-null when either is called.
                myReportPrintList = value
            End Set
        End Property

        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                ' Same rule as the other two setters: a Nothing here surfaces later as a
                ' NullReferenceException from Copy or Equals, not at assignment.
                myPdlInfoList = value
            End Set
        End Property

        'Default Constructor
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Returns a new CControllerInfList whose three collections are the results of each
        ''' collection's own Copy. The new object therefore holds different collection references
        ''' from this instance, and how deep the duplication goes is decided by those Copy methods.
        ''' </summary>
        Public Function Copy() As CControllerInfList
            Dim objectInfo As New CControllerInfList
            With objectInfo
                ' The default collections created by the new object's field initializers are
                ' discarded here and replaced by the copies.
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With

            Return objectInfo
        End Function

        'Compares this instance with a specific Object.
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' Compares the three collections in a fixed order and returns False at the first
            ' mismatch, so later collections are not examined once one differs. Passing Nothing
            ' throws NullReferenceException on the first member access inside the With block. This
            ' is an overload taking the concrete type, not an override, so it is chosen only when
            ' the argument is typed as CControllerInfList; a call through an Object reference uses
            ' the inherited Object.Equals instead.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                ElseIf Not Me.ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                ElseIf Not Me.PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With

            ' Reached only when all three collection comparisons report equality.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Carries one device's identity, contact, clock, locale and version data. Every string field
    ''' starts as an empty string, which lets Equals call .Equals on them directly; a caller who
    ''' assigns Nothing through a setter breaks that and Equals will then throw for that property.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV51.Device.AdminSetting.DetailInfo")> Public Class CDeviceGeneralInfo
        Private myCompany As String = ""
        Private myOem As String = ""
        Private myProductName As String = ""
        Private myProductID As String = ""
        Private mySerialNumber As String = ""
        Private myExternalIfMode As String = ""
        ''' <summary>
        ''' GeneralContact, UserContanct and Time are nested objects created at construction; Copy
        ''' and Equals delegate to their own Copy and Equals.
        ''' </summary>
        Private myGeneralContact As New CGeneralContact
        Private myUserContanct As New CUserContanct
        Private myTime As New CCommonTime
        Private myGreekEnable As String = ""
        Private myHebrewEnable As String = ""
        Private myMarketArea As String = ""
        Private myMarketArea2 As String = ""
        ''' <summary>
        ''' Unlike the other string fields, this one starts at FaxMarketArea_OT rather than empty. A
        ''' new instance therefore reports "OT", and because XmlSerializer leaves untouched any
        ''' property whose element is absent, a document without a FaxMarketArea element also
        ''' deserializes as "OT".
        ''' </summary>
        Private myFaxMarketArea As String = FaxMarketArea_OT
        Private myFls As String = ""
        Private myType8K As String = ""
        Private myType16K As String = ""
        ''' <summary>
        ''' Starts as a new collection, so VersionList is non-null on a fresh or deserialized
        ''' instance unless a caller replaces it.
        ''' </summary>
        Private myVersionList As New CVersionCollection
        Private myDeviceID As String = ""

        ''' <summary>
        ''' Named values for MarketArea. Nothing in this class limits MarketArea to these three
        ''' strings; they are for callers to assign and compare against.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary>
        ''' MarketArea2 repeats the three MarketArea values as identical strings and adds five more.
        ''' Because the strings are equal, a test such as MarketArea2 = MarketArea_Japan succeeds
        ''' when MarketArea2 holds MarketArea2_Japan, since both constants are "Japan".
        ''' </summary>
        Public Const MarketArea2_Japan As String = "Japan"
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea2_Europe As String = "Europe"
        Public Const MarketArea2_Others1 As String = "Others1"
        Public Const MarketArea2_Others2 As String = "Others2"
        Public Const MarketArea2_Others3 As String = "Others3"
        Public Const MarketArea2_Others4 As String = "Others4"
        Public Const MarketArea2_Others5 As String = "Others5"

        ''<summary>Fls1</summary>
        Public Const Fls_Fls1 As String = "Fls1"
        ''<summary>Fls2</summary>
        Public Const Fls_Fls2 As String = "Fls2"
        ''<summary>Fls3</summary>
        Public Const Fls_Fls3 As String = "Fls3"
        ''<summary>Fls4</summary>
        Public Const Fls_Fls4 As String = "Fls4"
        ''<summary>Fls5</summary>
        Public Const Fls_Fls5 As String = "Fls5"
        ''<summary>Fls6</summary>
        Public Const Fls_Fls6 As String = "Fls6"

        'Fax marketArea
        ''' <summary>Japan</summary>
        Public Const FaxMarketArea_JP As String = "JP"
        ''' <summary>Australia</summary>
        Public Const FaxMarketArea_AU As String = "AU"
        ''' <summary>New Zealand</summary>
        Public Const FaxMarketArea_NZ As String = "NZ"
        ''' <summary>Europe area</summary>
        Public Const FaxMarketArea_EU As String = "EU"
        ''' <summary>Germany</summary>
        Public Const FaxMarketArea_DE As String = "DE"
        ''' <summary>UK(United Kingdom)</summary>
        Public Const FaxMarketArea_GB As String = "GB"
        ''' <summary>France</summary>
        Public Const FaxMarketArea_FR As String = "FR"
        ''' <summary>Swiss</summary>
        Public Const FaxMarketArea_CH As String = "CH"
        ''' <summary>Netherland</summary>
        Public Const FaxMarketArea_NL As String = "NL"
        ''' <summary>Belgium</summary>
        Public Const FaxMarketArea_BE As String = "BE"
        ''' <summary>Brazil</summary>
        Public Const FaxMarketArea_BR As String = "BR"
        ''' <summary>Austria</summary>
        Public Const FaxMarketArea_AT As String = "AT"
        ''' <summary>Norway</summary>
        Public Const FaxMarketArea_NO As String = "NO"
        ''' <summary>Sweden</summary>
        Public Const FaxMarketArea_SE As String = "SE"
        ''' <summary>Finland</summary>
        Public Const FaxMarketArea_FI As String = "FI"
        ''' <summary>Ireland</summary>
        Public Const FaxMarketArea_IE As String = "IE"
        ''' <summary>Denmark</summary>
        Public Const FaxMarketArea_DK As String = "DK"
        ''' <summary>Italy</summary>
        Public Const FaxMarketArea_IT As String = "IT"
        ''' <summary>Spain</summary>
        Public Const FaxMarketArea_ES As String = "ES"
        ''' <summary>Portugal</summary>
        Public Const FaxMarketArea_PT As String = "PT"
        ''' <summary>Poland</summary>
        Public Const FaxMarketArea_PL As String = "PL"
        ''' <summary>South Africa</summary>
        Public Const FaxMarketArea_ZA As String = "ZA"
        ''' <summary>Taiwan</summary>
        Public Const FaxMarketArea_TW As String = "TW"
        ''' <summary>Saudi Arabia</summary>
        Public Const FaxMarketArea_SA As String = "SA"
        ''' <summary>China</summary>
        Public Const FaxMarketArea_CN As String = "CN"
        ''' <summary>Malaysia</summary>
        Public Const FaxMarketArea_MY As String = "MY"
        ''' <summary>Singapore</summary>
        Public Const FaxMarketArea_SG As String = "SG"
        ''' <summary>Korea</summary>
        Public Const FaxMarketArea_KR As String = "KR"
        ''' <summary>USA</summary>
        Public Const FaxMarketArea_US As String = "US"
        ''' <summary>Canada</summary>
        Public Const FaxMarketArea_CA As String = "CA"
        ''' <summary>Argentina</summary>
        Public Const FaxMarketArea_AR As String = "AR"
        ''' <summary>Hong Kong</summary>
        Public Const FaxMarketArea_HK As String = "HK"
        ''' <summary>Other Marketing Area</summary>
        Public Const FaxMarketArea_OT As String = "OT"
        ''' <summary>Viet nam</summary>
        Public Const FaxMarketArea_VN As String = "VN"
        ''' <summary>Philippines</summary>
        Public Const FaxMarketArea_PH As String = "PH"
        ''' <summary>Russia</summary>
        Public Const FaxMarketArea_RU As String = "RU"


        ''' <summary>
        ''' Get/Set Company name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property Company() As String
            Get
                ' The plain string properties in this class, starting with Company, return exactly
                ' what was stored, with no trimming or case change, so Equals later compares the
                ' raw values that were set or deserialized.
                Return myCompany
            End Get
            Set(ByVal value As String)
                myCompany = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Oem name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal value As String)
                myOem = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Product Name name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal value As String)
                myProductName = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Produc tId name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal value As String)
                myProductID = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  SerialNumber name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  External Interface  name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal value As String)
                myExternalIfMode = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  General Contact name upload
        ''' </summary>
        ''' <returns>(CGeneralContact type)</returns>
        Public Property GeneralContact() As CGeneralContact
            Get
                ' Returns the held object itself rather than a copy. Changes made through the
                ' returned reference alter this instance and its Equals results; call Copy on the
                ' outer object for an independent snapshot.
                Return myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set  User Contact name upload
        ''' </summary>
        ''' <returns>(UserContact type)</returns>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                ' The XmlElement attribute above makes the serialized element UserContact while
                ' the property keeps the name UserContanct. XML readers must look for UserContact,
                ' and code using the object must use UserContanct; renaming the property alone
                ' would not change the XML.
                Return myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                myUserContanct = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set  Common Time name upload
        ''' </summary>
        ''' <returns>(CCommonTime type)</returns>
        Public Property Time() As CCommonTime
            Get
                ' Returns the live CCommonTime instance; as with the other nested objects, Copy
                ' calls its Copy and Equals calls its Equals.
                Return myTime
            End Get
            Set(ByVal value As CCommonTime)
                myTime = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  Greek Enable name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal value As String)
                myGreekEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  Hebrew Enable name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal value As String)
                myHebrewEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  Market Area name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal value As String)
                myMarketArea = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  Market Area 2 name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property MarketArea2() As String
            Get
                Return myMarketArea2
            End Get
            Set(ByVal value As String)
                myMarketArea2 = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Fax Market Area name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property FaxMarketArea() As String
            Get
                ' Reports "OT" until something else is assigned. The value is not checked against
                ' the FaxMarketArea_ constants, so any string, including Nothing, is stored as
                ' given.
                Return myFaxMarketArea
            End Get
            Set(ByVal value As String)
                myFaxMarketArea = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set  Fls name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal value As String)
                myFls = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Type 8K name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal value As String)
                myType8K = value
            End Set
        End Property


        ''' <summary>
        ''' Get/Set  Type 16K name upload
        ''' </summary>
        ''' <returns>(string type)</returns>
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal value As String)
                myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Version Collection name upload
        ''' </summary>
        ''' <returns>(CVersionCollection type)</returns>
        Public Property VersionList() As CVersionCollection
            Get
                ' Returns the live collection; items added through this reference become part of
                ' this instance and count in Equals.
                Return myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                myVersionList = value
            End Set
        End Property

        ''' <summary>
        ''' Get /Set DeviceID 
        ''' </summary>
        Public Property DeviceID() As String
            Get
                ' DeviceID is the last property that Copy assigns and that Equals compares.
                Return myDeviceID
            End Get
            Set(ByVal value As String)
                myDeviceID = value
            End Set
        End Property

        Public Function Copy() As CDeviceGeneralInfo
            ' The new instance starts with its own defaults, including FaxMarketArea "OT", but
            ' every property is overwritten below, so the result depends only on this instance's
            ' values and not on those defaults.
            Dim objectInfo As New CDeviceGeneralInfo
            With objectInfo
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' The three nested objects and, below, the version list go through their own Copy
                ' methods, so the copy gets separate references for them. Strings are assigned
                ' directly because .NET strings cannot be changed in place, so sharing them is
                ' enough.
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

            Return objectInfo
        End Function

        'Compares this instance with a specific Object.
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' Checks nineteen properties in declaration order and returns False at the first
            ' difference. String checks use String.Equals, which is ordinal and case-sensitive, so
            ' MarketArea "Japan" against "japan" returns False. A Nothing argument, or a Nothing
            ' in any property of this instance, raises NullReferenceException; a Nothing only in
            ' the argument's string property just yields False.
            With objInfo
                If Not Me.Company.Equals(.Company) Then
                    Return False
                ElseIf Not Me.Oem.Equals(.Oem) Then
                    Return False
                ElseIf Not Me.ProductName.Equals(.ProductName) Then
                    Return False
                ElseIf Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                ElseIf Not Me.SerialNumber.Equals(.SerialNumber) Then
                    Return False
                ElseIf Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                ElseIf Not Me.GeneralContact.Equals(.GeneralContact) Then
                    ' From here the comparison is delegated to the nested type's own Equals, so
                    ' what counts as equal contact data is decided by that type.
                    Return False
                ElseIf Not Me.UserContanct.Equals(.UserContanct) Then
                    Return False
                ElseIf Not Me.Time.Equals(.Time) Then
                    Return False
                ElseIf Not Me.GreekEnable.Equals(.GreekEnable) Then
                    Return False
                ElseIf Not Me.HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                ElseIf Not Me.MarketArea.Equals(.MarketArea) Then
                    Return False
                ElseIf Not Me.MarketArea2.Equals(.MarketArea2) Then
                    Return False
                ElseIf Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                ElseIf Not Me.Fls.Equals(.Fls) Then
                    Return False
                ElseIf Not Me.Type8K.Equals(.Type8K) Then
                    Return False
                ElseIf Not Me.Type16K.Equals(.Type16K) Then
                    Return False
                ElseIf Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                ElseIf Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With

            ' Reached only when all nineteen properties matched.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' XmlType renames this type to GeneralContact in serialized output. Unlike the two classes
    ''' above, it sets no XML namespace.
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact
        ''' <summary>
        ''' All ten fields are strings that start empty, so a new contact compares equal to another
        ''' new contact and Equals can call .Equals on each without a null check.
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
        ''' Get/Set Site Name upload
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property SiteName() As String
            Get
                ' The contact properties store and return the string unchanged; none checks the
                ' format of a URL, phone number or e-mail value.
                Return mySiteName
            End Get
            Set(ByVal value As String)
                mySiteName = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Info upload
        ''' </summary>
        ''' <value>(string type)</value>
        ''' <returns>The information is acquired</returns>
        Public Property Info() As String
            Get
                ' Same as the other contact properties: the value is kept exactly as assigned,
                ' including Nothing.
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set Product Help url
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal value As String)
                myProductHelpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set  Corp Url
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal value As String)
                myCorpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' Get/Set supply information upload
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal value As String)
                mySupplyInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Phone Number upload
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal value As String)
                myPhoneNumber = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Email Address
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal value As String)
                myEmailAddress = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Utility Link
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal value As String)
                myUtilityLink = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Online Help Url
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal value As String)
                myOnlineHelpUrl = value
            End Set
        End Property
        ''' <summary>
        ''' Get/Set Driver Url
        ''' </summary>
        ''' <value>(string type)</value>
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal value As String)
                myDriverUrl = value
            End Set
        End Property

        Public Function Copy() As CGeneralContact
            ' A plain member-by-member copy. Every member is a string, so assigning the references
            ' yields an independent object with no shared changeable state.
            Dim objectInfo As New CGeneralContact
            With objectInfo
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

            Return objectInfo
        End Function

        'Compares this instance with a specific Object.
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' Compares all ten strings ordinally and case-sensitively, in declaration order,
            ' stopping at the first difference. For example, two contacts whose CorpUrl values
            ' differ only in letter case compare as unequal. A Nothing argument throws
            ' NullReferenceException, as does a Nothing in any of this instance's properties.
            With objInfo
                If Not Me.SiteName.Equals(.SiteName) Then
                    Return False
                ElseIf Not Me.Info.Equals(.Info) Then
                    Return False
                ElseIf Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                ElseIf Not Me.CorpUrl.Equals(.CorpUrl) Then
                    Return False
                ElseIf Not Me.SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                ElseIf Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                ElseIf Not Me.EmailAddress.Equals(.EmailAddress) Then
                    Return False
                ElseIf Not Me.UtilityLink.Equals(.UtilityLink) Then
                    Return False
                ElseIf Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                ElseIf Not Me.DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    '//<summary>
    '//Retrieve the hardware configuration information.
    '//</summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption
        ''' <summary>
        ''' XmlType names this type Option in XML. The hardware parts are held as objects created at
        ''' construction, and the remaining capability values, declared below them, are strings that
        ''' start empty.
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

        ''' <summary>
        ''' Named values "On" and "Off". No property in this class compares against them or
        ''' restricts its value to them, and IsSupportHddFunction does not read them.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        '//<summary>
        '//Retrieve the structure of the HDD.
        '//</summary>
        '//<value>
        '//(CHdd type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property Hdd() As CHdd
            Get
                ' IsSupportHddFunction reads the field behind this property directly, so replacing
                ' the object here changes that method's answer.
                Return myHdd
            End Get
            Set(ByVal value As CHdd)
                myHdd = value
            End Set
        End Property
        ''' <summary>
        '''　Get/Set Structure in the device SSD
        ''' </summary>
        ''' <value>(Ssd type)</value>
        Public Property Ssd() As CSsd
            Get
                ' Also read directly by IsSupportHddFunction, but only when the HDD check has not
                ' already returned True.
                Return mySsd
            End Get
            Set(ByVal value As CSsd)
                mySsd = value
            End Set
        End Property

        '//<summary>
        '//Retrieve the Memory Quantity in a Device.
        '//</summary>
        '//<value>
        '//(CMemory type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property Memory() As CMemory
            Get
                ' Returns the live CMemory instance; Copy and Equals delegate to its own methods.
                Return myMemory
            End Get
            Set(ByVal value As CMemory)
                myMemory = value
            End Set
        End Property
        '//<summary>
        '//Retrieve if the device supports Duplex Unit.
        '//</summary>
        '//<value>
        '//(CDuplex type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal value As CDuplex)
                myDuplex = value
            End Set
        End Property

        '//<summary>
        '//Retrieve if the device supports ADF Unit.
        '//</summary>
        '//<value>
        '//(CAdf type)
        '//</value>
        '//<returns>
        '//The information is acquired
        '//</returns>
        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal value As CAdf)
                myAdf = value
            End Set
        End Property

        '//<summary>
        '//Retrieve the Input information option of the device.
        '//</summary>
        '//<value>
        '//(CInputUnit type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                ' Serialized under the element name Input instead of the property name; changing
                ' ElementName changes the XML, while renaming the property does not.
                Return myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                myInputUnit = value
            End Set
        End Property

        '//<summary>
        '//Retrieve the Output information option of the device.
        '//</summary>
        '//<value>
        '//(COutputUnit type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                ' Serialized under the element name Output, by the same rule as InputUnit.
                Return myOutputUnit
            End Get
            Set(ByVal value As COutputUnit)
                myOutputUnit = value
            End Set
        End Property

        '//<summary>
        '//Get/Set whether the device supports network data recovery function.
        '//</summary>
        '//<value>
        '//(string type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property Kmrds() As String
            Get
                ' Stored and returned unchanged; Copy and Equals treat it like the other string
                ' members of this class.
                Return myKmrds
            End Get
            Set(ByVal value As String)
                myKmrds = value
            End Set
        End Property

        '//<summary>
        '//Get/Set the status of audit log information in the device.
        '//</summary>
        '//<value>
        '//(string type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                myExternalTrackManagementDevice = value
            End Set
        End Property

        '//<summary>
        '//Get/Set whether the device supports Extended Key Counter.
        '//</summary>
        '//<value>
        '//(string type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal value As String)
                myKeyCounter = value
            End Set
        End Property

        '//<summary>
        '//Get/Set whether the device supports Device User Authentication function.
        '//</summary>
        '//<value>
        '//(string type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myCardAuthenticationDevice = value
            End Set
        End Property


        '//<summary>
        '//Get/Set whether the device supports function of Invalidate Accounts at the same time of failing user authentication (Biometric authentication).
        '//</summary>
        '//<value>
        '//(string type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myBiometricAuthenticationDevice = value
            End Set
        End Property

        '//<summary>
        '//Get/Set whether the device supports Local Storage Device.
        '//</summary>
        '//<value>
        '//(string type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal value As String)
                myLoadableDevice = value
            End Set
        End Property


        '//<summary>
        '//Retrieve the enabled card type.
        '//</summary>
        '//<value>
        '//(CEnableCardType type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                ' The ElementName matches the property name, so the XML element is EnableCardType
                ' either way.
                Return myEnableCardType
            End Get
            Set(ByVal value As CEnableCardType)
                myEnableCardType = value
            End Set
        End Property

        '//<summary>
        '//Retrieve  the type of Biometric Authentication Device.
        '//</summary>
        '//<value>
        '//(string type)
        '//</value>
        '//<returns>
        '//The information is acquired.
        '//</returns>
        Public Property BiometricAuthDeviceType() As String
            Get
                ' The last property assigned by Copy and compared by Equals.
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                myBiometricAuthDeviceType = value
            End Set
        End Property

        Public Function Copy() As CLoadingOption
            ' The new instance's own default parts are replaced below, so nothing of those
            ' defaults survives in the result.
            Dim objectInfo As New CLoadingOption
            With objectInfo
                ' Each of the eight hardware objects is copied through its own Copy, while the
                ' seven strings are assigned directly.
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
            Return objectInfo
        End Function

        'Compares this instance with a specific Object.
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' Checks fifteen properties in declaration order, hardware objects first and strings
            ' after, returning False at the first mismatch. Nested objects are compared by their
            ' own Equals and strings ordinally and case-sensitively. A Nothing argument, or a
            ' Nothing in any of this instance's properties, throws NullReferenceException.
            With objInfo
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                ElseIf Not Me.Ssd.Equals(.Ssd) Then
                    Return False
                ElseIf Not Me.Memory.Equals(.Memory) Then
                    Return False
                ElseIf Not Me.Duplex.Equals(.Duplex) Then
                    Return False
                ElseIf Not Me.Adf.Equals(.Adf) Then
                    Return False
                ElseIf Not Me.InputUnit.Equals(.InputUnit) Then
                    Return False
                ElseIf Not Me.OutputUnit.Equals(.OutputUnit) Then
                    Return False
                ElseIf Not Me.Kmrds.Equals(.Kmrds) Then
                    Return False
                ElseIf Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                    Return False
                ElseIf Not Me.KeyCounter.Equals(.KeyCounter) Then
                    Return False
                ElseIf Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                ElseIf Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                ElseIf Not Me.LoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                ElseIf Not Me.EnableCardType.Equals(.EnableCardType) Then
                    Return False
                ElseIf Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If
            End With

            Return True
        End Function

        Public Function IsSupportHddFunction() As Boolean
            ' Returns True as soon as the HDD object reports IsInstalled, without consulting the
            ' SSD. Otherwise it returns True only when the SSD's GetSsdType equals
            ' CSsd.SsdTypeEnum.Ssd1G, and False for every other type. Both checks read the private
            ' fields, so they see whatever objects were last assigned through Hdd and Ssd; a
            ' Nothing in a field that the check reaches throws NullReferenceException.
            If myHdd.IsInstalled Then
                Return True
            ElseIf mySsd.GetSsdType = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class

    ''' <summary>
    ''' Holds a single colour-space string. Without an XmlType attribute, it serializes under its
    ''' own class name with no explicit XML namespace.
    ''' </summary>
    Public Class CSensor
        '--------------------------------------------------------------------------------------------------------
        'Define constants
        '--------------------------------------------------------------------------------------------------------
        Private Const COLORSPACE_COLOR As String = "FullColor"

        ''' <summary>
        ''' Not initialized at its declaration; the constructor sets it, so it starts non-null.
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
        ''' New instances start as "FullColor", so IsColor is True until ColorSpace changes.
        ''' XmlSerializer also runs this constructor, so XML without a ColorSpace element
        ''' deserializes as colour.
        ''' </summary>
        Public Sub New()
            myColorSpace = COLORSPACE_COLOR
        End Sub

        Public Function Copy() As CSensor
            Dim objectInfo As New CSensor

            ' A single string assignment is enough here, since the string cannot be changed in
            ' place.
            objectInfo.ColorSpace = Me.ColorSpace

            Return objectInfo
        End Function

        'Compares this instance with a specific Object.
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            ' Ordinal, case-sensitive comparison of the one field. If this instance's ColorSpace
            ' was set to Nothing, the call throws NullReferenceException; if only the argument's
            ' is Nothing, the result is False.
            With objInfo
                If Not Me.ColorSpace.Equals(.ColorSpace) Then
                    Return False
                End If
            End With

            Return True
        End Function

        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Returns True only for an exact, case-sensitive match with "FullColor". Nothing
                ' and the empty string each get their own branch, both returning False, and any
                ' other text, such as "fullcolor", falls through to the final False.
                If myColorSpace Is Nothing Then
                    Return False
                ElseIf "".Equals(myColorSpace) Then
                    Return False

                ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
    End Class
End Namespace
