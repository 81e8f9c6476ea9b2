' Defines XML-serializable data classes that carry device settings as strings and nested objects,
' each with a parameterless constructor, a Copy method and a typed Equals overload.
' CDeviceGeneralInfo holds CGeneralContact, CUserContanct, CCommonTime and CVersionCollection
' instances alongside its own strings, and its Copy and Equals pass on to the Copy and Equals of
' each nested object in turn. Constructors give every string field an empty string or a fixed
' default. That lets Equals call String.Equals on each field of Me for a freshly built object, or
' for one whose XML lacks some elements. CSupportFunction's Boolean views are marked XmlIgnore and
' CSensor's is read-only, so only the underlying strings reach XML.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' CDeviceGeneralInfo Class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(Namespace:="DataObjectV345.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' The constructor sets each string field to an empty string. The setters below store any
        ''' value, Nothing included, without checking it against the constants that follow.
        ''' </summary>
        Private myCompany As String
        Private myOem As String
        Private myProductName As String
        Private myProductID As String
        Private mySerialNumber As String

        Private myExternalIfMode As String

        ''' <summary>
        ''' The nested contact, time and version objects are created in the constructor so Copy and
        ''' Equals can call into them directly; putting Nothing into one through its setter makes
        ''' those calls raise NullReferenceException.
        ''' </summary>
        Private myGeneralContact As CGeneralContact
        ''' <summary>
        ''' The XmlElement attribute on its property writes this member under the element name
        ''' UserContact, while code keeps using the name UserContanct.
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
        ''' These are candidate string values for MarketArea, FaxMarketArea and Fls. No code here
        ''' checks a stored value against them, and only FaxMarketArea_OT is used, as the
        ''' constructor's default.
        ''' </summary>
        Public Const MarketArea_Japan As String = "Japan"
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        Public Const MarketArea_Europe As String = "Europe"

        'fls
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"

        'FaxMarketArea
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

        ''' <summary>
        ''' Company
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Company() As String

            Get
                Return Me.myCompany
            End Get
            Set(ByVal value As String)
                Me.myCompany = value
            End Set
        End Property

        ''' <summary>
        ''' Oem
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Oem() As String

            Get
                Return Me.myOem
            End Get
            Set(ByVal value As String)
                Me.myOem = value
            End Set
        End Property

        ''' <summary>
        ''' ProductName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductName() As String

            Get
                Return Me.myProductName
            End Get
            Set(ByVal value As String)
                Me.myProductName = value
            End Set
        End Property

        ''' <summary>
        ''' ProductID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductID() As String

            Get
                Return Me.myProductID
            End Get
            Set(ByVal value As String)
                Me.myProductID = value
            End Set
        End Property

        ''' <summary>
        ''' SerialNumber
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SerialNumber() As String

            Get
                Return Me.mySerialNumber
            End Get
            Set(ByVal value As String)
                Me.mySerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' ExternalIfMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExternalIfMode() As String

            Get
                Return Me.myExternalIfMode
            End Get
            Set(ByVal value As String)
                Me.myExternalIfMode = value
            End Set
        End Property

        ''' <summary>
        ''' GeneralContact
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GeneralContact() As CGeneralContact
            Get
                ' Returns the stored CGeneralContact itself rather than a copy, so edits made
                ' through the result change this object; call Copy on it to get an independent
                ' instance.
                Return Me.myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                Me.myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' UserContanct
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return Me.myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                Me.myUserContanct = value
            End Set
        End Property

        Public Property Time() As CCommonTime
            Get
                Return Me.myTime
            End Get
            Set(ByVal value As CCommonTime)
                Me.myTime = value
            End Set
        End Property

        ''' <summary>
        ''' GreekEnable and HebrewEnable are free-form strings that start empty; nothing in this
        ''' class converts them to Boolean, unlike the IsSupport properties of CSupportFunction.
        ''' </summary>
        Public Property GreekEnable() As String

            Get
                Return Me.myGreekEnable
            End Get
            Set(ByVal value As String)
                Me.myGreekEnable = value
            End Set
        End Property

        Public Property HebrewEnable() As String

            Get
                Return Me.myHebrewEnable
            End Get
            Set(ByVal value As String)
                Me.myHebrewEnable = value
            End Set
        End Property

        ''' <summary>
        ''' MarketArea starts empty while FaxMarketArea starts at FaxMarketArea_OT, so a new object
        ''' and one read from XML without a FaxMarketArea element both report "OT".
        ''' </summary>
        Public Property MarketArea() As String

            Get
                Return Me.myMarketArea
            End Get
            Set(ByVal value As String)
                Me.myMarketArea = value
            End Set
        End Property

        Public Property FaxMarketArea() As String

            Get
                Return Me.myFaxMarketArea
            End Get
            Set(ByVal value As String)
                Me.myFaxMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' The Fls_ constants offer values for Fls, but the setter accepts any string, and Equals
        ''' compares whatever is stored.
        ''' </summary>
        Public Property Fls() As String

            Get
                Return Me.myFls
            End Get
            Set(ByVal value As String)
                Me.myFls = value
            End Set
        End Property

        ''' <summary>
        ''' Type8K and Type16K are plain strings with empty defaults; Equals compares them
        ''' ordinally, so a change in letter case alone counts as a difference.
        ''' </summary>
        Public Property Type8K() As String

            Get
                Return Me.myType8K
            End Get
            Set(ByVal value As String)
                Me.myType8K = value
            End Set
        End Property

        Public Property Type16K() As String

            Get
                Return Me.myType16K
            End Get
            Set(ByVal value As String)
                Me.myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' Copy and Equals hand this property to CVersionCollection's own Copy and Equals, so what
        ''' counts as a copy or a match for the version list is decided there.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return Me.myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                Me.myVersionList = value
            End Set
        End Property

        ''' <summary>
        ''' DeviceID follows the same pattern as the other strings: empty at construction, stored as
        ''' given, copied by reference and compared ordinally, checked last in Equals.
        ''' </summary>
        Public Property DeviceID() As String

            Get
                Return Me.myDeviceID
            End Get
            Set(ByVal value As String)
                Me.myDeviceID = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            ' Every string starts as an empty string rather than Nothing. This keeps the
            ' Me.X.Equals calls in Equals from hitting a null reference on a new instance.
            ' XmlSerializer calls this constructor before filling properties, so these values also
            ' stand for any element missing from the XML.
            Me.myCompany = ""
            Me.myOem = ""
            Me.myProductName = ""
            Me.myProductID = ""
            Me.mySerialNumber = ""

            Me.myExternalIfMode = ""


            ' Nested objects are built here so Copy and Equals can dereference them without
            ' checks; XmlSerializer replaces one only when its matching element is present in the
            ' XML.
            Me.myGeneralContact = New CGeneralContact()
            Me.myUserContanct = New CUserContanct()

            Me.myTime = New CCommonTime()

            Me.myGreekEnable = ""
            Me.myHebrewEnable = ""

            Me.myMarketArea = ""
            ' This is the only non-empty string default in the class. A new object's FaxMarketArea
            ' is "OT", so comparing it with an object whose FaxMarketArea was set to an empty
            ' string makes Equals return False.
            Me.myFaxMarketArea = FaxMarketArea_OT

            Me.myFls = ""
            Me.myType8K = ""
            Me.myType16K = ""

            ' Created here because both Copy and Equals call into VersionList unconditionally.
            Me.myVersionList = New CVersionCollection()

            Me.myDeviceID = ""

        End Sub


        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceGeneralInfo

            ' The new instance's constructor already creates nested objects, and the assignments
            ' below replace them with the results of each nested Copy call, then overwrite every
            ' string.
            Dim objNewInfo As New CDeviceGeneralInfo()

            With objNewInfo

                ' Strings are assigned by reference, which is enough because .NET strings are
                ' immutable: a later edit to either object replaces its reference rather than
                ' altering shared text.
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber

                .ExternalIfMode = Me.ExternalIfMode

                ' GeneralContact and UserContanct go through the Copy methods shown below, which
                ' build new instances, so the copy shares no contact object with Me.
                .GeneralContact = Me.GeneralContact.Copy()
                .UserContanct = Me.UserContanct.Copy()

                ' Time and VersionList also pass through their own Copy methods; if either holds
                ' Nothing the call raises NullReferenceException before anything is returned.
                .Time = Me.Time.Copy()

                .GreekEnable = Me.GreekEnable
                .HebrewEnable = Me.HebrewEnable

                .MarketArea = Me.MarketArea
                .FaxMarketArea = Me.FaxMarketArea

                .Fls = Me.Fls
                .Type8K = Me.Type8K
                .Type16K = Me.Type16K

                .VersionList = Me.VersionList.Copy()

                .DeviceID = Me.DeviceID
            End With

            ' Copy only reads from Me, so the source object is left unchanged.
            Return objNewInfo

        End Function


        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

            ' Compares field by field in the same order as Copy and returns False at the first
            ' difference, so later fields are not read once one differs. objInfo must not be
            ' Nothing, because the With block reads its properties, and each property of Me must
            ' be non-Nothing, because its Equals method is called on it. A Nothing string on the
            ' objInfo side just makes that comparison False.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" differ, and an
                ' empty string differs from Nothing.
                If (Not Me.Company.Equals(.Company)) Then
                    Return False
                End If

                If (Not Me.Oem.Equals(.Oem)) Then
                    Return False
                End If

                If (Not Me.ProductName.Equals(.ProductName)) Then
                    Return False
                End If

                If (Not Me.ProductID.Equals(.ProductID)) Then
                    Return False
                End If

                If (Not Me.SerialNumber.Equals(.SerialNumber)) Then
                    Return False
                End If

                If (Not Me.ExternalIfMode.Equals(.ExternalIfMode)) Then
                    Return False
                End If


                ' The argument is typed CGeneralContact, so this call binds to the typed Equals of
                ' CGeneralContact below, which compares all ten of its strings, rather than to
                ' Object.Equals.
                If (Not Me.GeneralContact.Equals(.GeneralContact)) Then
                    Return False
                End If

                ' The same binding applies here: CUserContanct's typed Equals compares its four
                ' strings ordinally.
                If (Not Me.UserContanct.Equals(.UserContanct)) Then
                    Return False
                End If

                ' Equality of Time and VersionList rests entirely on the Equals those types
                ' provide; this method adds no rule of its own for them.
                If (Not Me.Time.Equals(.Time)) Then
                    Return False
                End If

                If (Not Me.GreekEnable.Equals(.GreekEnable)) Then
                    Return False
                End If

                If (Not Me.HebrewEnable.Equals(.HebrewEnable)) Then
                    Return False
                End If

                If (Not Me.MarketArea.Equals(.MarketArea)) Then
                    Return False
                End If

                If (Not Me.FaxMarketArea.Equals(.FaxMarketArea)) Then
                    Return False
                End If

                If (Not Me.Fls.Equals(.Fls)) Then
                    Return False
                End If

                If (Not Me.Type8K.Equals(.Type8K)) Then
                    Return False
                End If

                If (Not Me.Type16K.Equals(.Type16K)) Then
                    Return False
                End If

                If (Not Me.VersionList.Equals(.VersionList)) Then
                    Return False
                End If

                If (Not Me.DeviceID.Equals(.DeviceID)) Then
                    Return False
                End If

            End With

            ' Reached only when all eighteen fields match, the same eighteen that Copy transfers;
            ' a field added to one of these methods must be added to the other for copies to keep
            ' comparing equal.
            Return True

        End Function

    End Class

    ''' <summary>
    ''' CGeneralContact Class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

        ''' <summary>
        ''' Ten strings, all set to empty by the constructor and stored as given by the setters; the
        ''' XmlType attribute names the serialized type GeneralContact instead of the class name.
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

        ''' <summary>
        ''' SiteName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SiteName() As String

            Get
                Return Me.mySiteName
            End Get
            Set(ByVal value As String)
                Me.mySiteName = value
            End Set
        End Property

        ''' <summary>
        ''' Info
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Info() As String

            Get
                Return Me.myInfo
            End Get
            Set(ByVal value As String)
                Me.myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' ProductHelpUrl
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProductHelpUrl() As String

            Get
                Return Me.myProductHelpUrl
            End Get
            Set(ByVal value As String)
                Me.myProductHelpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' CorpUrl
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CorpUrl() As String

            Get
                Return Me.myCorpUrl
            End Get
            Set(ByVal value As String)
                Me.myCorpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' SupplyInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupplyInfo() As String

            Get
                Return Me.mySupplyInfo
            End Get
            Set(ByVal value As String)
                Me.mySupplyInfo = value
            End Set
        End Property

        ''' <summary>
        ''' PhoneNumber
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PhoneNumber() As String

            Get
                Return Me.myPhoneNumber
            End Get
            Set(ByVal value As String)
                Me.myPhoneNumber = value
            End Set
        End Property

        ''' <summary>
        ''' EmailAddress
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EmailAddress() As String

            Get
                Return Me.myEmailAddress
            End Get
            Set(ByVal value As String)
                Me.myEmailAddress = value
            End Set
        End Property

        ''' <summary>
        ''' UtilityLink
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UtilityLink() As String

            Get
                Return Me.myUtilityLink
            End Get
            Set(ByVal value As String)
                Me.myUtilityLink = value
            End Set
        End Property

        ''' <summary>
        ''' OnlineHelpUrl
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OnlineHelpUrl() As String

            Get
                Return Me.myOnlineHelpUrl
            End Get
            Set(ByVal value As String)
                Me.myOnlineHelpUrl = value
            End Set
        End Property

        ''' <summary>
        ''' DriverUrl
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DriverUrl() As String

            Get
                Return Me.myDriverUrl
            End Get
            Set(ByVal value As String)
                Me.myDriverUrl = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            ' Empty defaults keep Equals from calling String.Equals on Nothing for a new instance,
            ' and supply the value for any element XmlSerializer does not find.
            Me.mySiteName = ""
            Me.myInfo = ""
            Me.myProductHelpUrl = ""
            Me.myCorpUrl = ""
            Me.mySupplyInfo = ""
            Me.myPhoneNumber = ""
            Me.myEmailAddress = ""
            Me.myUtilityLink = ""
            Me.myOnlineHelpUrl = ""
            Me.myDriverUrl = ""

        End Sub


        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGeneralContact

            ' All members are strings, so assigning them into a new instance yields an independent
            ' copy with no shared mutable state.
            Dim objNewInfo As New CGeneralContact()

            With objNewInfo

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

            Return objNewInfo

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean

            ' objInfo must not be Nothing. Checks run in the same order as Copy and the first
            ' mismatch returns False. For example, two contacts that differ only in PhoneNumber
            ' pass the first five checks and return False at the sixth.
            With objInfo

                If (Not Me.SiteName.Equals(.SiteName)) Then
                    Return False
                End If

                If (Not Me.Info.Equals(.Info)) Then
                    Return False
                End If

                If (Not Me.ProductHelpUrl.Equals(.ProductHelpUrl)) Then
                    Return False
                End If

                If (Not Me.CorpUrl.Equals(.CorpUrl)) Then
                    Return False
                End If

                If (Not Me.SupplyInfo.Equals(.SupplyInfo)) Then
                    Return False
                End If

                If (Not Me.PhoneNumber.Equals(.PhoneNumber)) Then
                    Return False
                End If

                If (Not Me.EmailAddress.Equals(.EmailAddress)) Then
                    Return False
                End If

                If (Not Me.UtilityLink.Equals(.UtilityLink)) Then
                    Return False
                End If

                If (Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl)) Then
                    Return False
                End If

                If (Not Me.DriverUrl.Equals(.DriverUrl)) Then
                    Return False
                End If
            End With

            ' Reached only when all ten strings match ordinally.
            Return True

        End Function

    End Class

    ''' <summary>
    ''' CLoadingOption Class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' The Parameter-typed members are built in the constructor and passed to their own Copy
        ''' and Equals; the XmlType attribute names this type Option in XML.
        ''' </summary>
        Private myHdd As Parameter.CHdd
        Private myMemory As Parameter.CMemory
        Private myDuplex As Parameter.CDuplex

        Private myAdf As Parameter.CAdf

        Private myInputUnit As Parameter.CInputUnit
        Private myOutputUnit As Parameter.COutputUnit
        ''' <summary>
        ''' The six string members start empty, are copied by reference and are compared ordinally,
        ''' as in CDeviceGeneralInfo.
        ''' </summary>
        Private myKmrds As String
        Private myExternalTrackManagementDevice As String
        Private myKeyCounter As String

        Private myCardAuthenticationDevice As String
        Private myBiometricAuthenticationDevice As String
        Private myLoadableDevice As String
        Private myEnableCardType As Parameter.CEnableCardType

        Private Const Com_On As String = "On"
        Private Const Com_Off As String = "Off"

        ''' <summary>
        ''' Hdd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hdd() As Parameter.CHdd

            Get
                Return Me.myHdd
            End Get
            Set(ByVal value As Parameter.CHdd)
                Me.myHdd = value
            End Set
        End Property

        ''' <summary>
        ''' Memory
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Memory() As Parameter.CMemory

            Get
                Return Me.myMemory
            End Get
            Set(ByVal value As Parameter.CMemory)
                Me.myMemory = value
            End Set
        End Property


        ''' <summary>
        ''' Duplex
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Duplex() As Parameter.CDuplex

            Get
                Return Me.myDuplex
            End Get
            Set(ByVal value As Parameter.CDuplex)
                Me.myDuplex = value
            End Set
        End Property
        ''' <summary>
        ''' Adf
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Adf() As Parameter.CAdf

            Get
                Return Me.myAdf
            End Get
            Set(ByVal value As Parameter.CAdf)
                Me.myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' InputUnit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As Parameter.CInputUnit

            Get
                ' The XmlElement attribute writes this property as the element Input, while code
                ' uses the name InputUnit; OutputUnit is written as Output in the same way.
                Return Me.myInputUnit
            End Get
            Set(ByVal value As Parameter.CInputUnit)
                Me.myInputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' OutputUnit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As Parameter.COutputUnit

            Get
                Return Me.myOutputUnit
            End Get
            Set(ByVal value As Parameter.COutputUnit)
                Me.myOutputUnit = value
            End Set
        End Property

        Public Property Kmrds() As String

            Get
                Return Me.myKmrds
            End Get
            Set(ByVal value As String)
                Me.myKmrds = value
            End Set
        End Property

        Public Property ExternalTrackManagementDevice() As String

            Get
                Return Me.myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                Me.myExternalTrackManagementDevice = value
            End Set
        End Property

        Public Property KeyCounter() As String

            Get
                Return Me.myKeyCounter
            End Get
            Set(ByVal value As String)
                Me.myKeyCounter = value
            End Set
        End Property

        Public Property CardAuthenticationDevice() As String

            Get
                Return Me.myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                Me.myCardAuthenticationDevice = value
            End Set
        End Property

        Public Property BiometricAuthenticationDevice() As String

            Get
                Return Me.myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                Me.myBiometricAuthenticationDevice = value
            End Set
        End Property

        Public Property LoadableDevice() As String

            Get
                Return Me.myLoadableDevice
            End Get
            Set(ByVal value As String)
                Me.myLoadableDevice = value
            End Set
        End Property

        ''' <summary>
        ''' ElementName here repeats the property name, so the element is named EnableCardType
        ''' exactly as it would be without the attribute.
        ''' </summary>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As Parameter.CEnableCardType

            Get
                Return Me.myEnableCardType
            End Get
            Set(ByVal value As Parameter.CEnableCardType)
                Me.myEnableCardType = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            ' Every Parameter member is created here because Copy and Equals call methods on each
            ' of them without a Nothing check.
            Me.myHdd = New Parameter.CHdd()
            Me.myMemory = New Parameter.CMemory()
            Me.myDuplex = New Parameter.CDuplex()

            Me.myAdf = New Parameter.CAdf()

            Me.myInputUnit = New Parameter.CInputUnit()
            Me.myOutputUnit = New Parameter.COutputUnit()
            Me.myKmrds = ""
            Me.myExternalTrackManagementDevice = ""
            Me.myKeyCounter = ""

            Me.myCardAuthenticationDevice = ""
            Me.myBiometricAuthenticationDevice = ""
            Me.myLoadableDevice = ""
            Me.myEnableCardType = New Parameter.CEnableCardType()
        End Sub


        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLoadingOption

            ' As in the other classes, the Parameter objects made by this constructor are replaced
            ' by the results of each member's own Copy.
            Dim objNewInfo As New CLoadingOption()

            With objNewInfo

                .Hdd = Me.Hdd.Copy()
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
                ' Copy without parentheses still calls the method, since VB allows an empty
                ' argument list to be left off.
                .EnableCardType = Me.EnableCardType.Copy
            End With

            Return objNewInfo

        End Function


        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean

            ' Thirteen checks, one per member, ordered as in Copy; objInfo must not be Nothing and
            ' every member of Me must be non-Nothing, or a NullReferenceException is raised.
            With objInfo

                If (Not Me.Hdd.Equals(.Hdd)) Then
                    Return False
                End If

                If (Not Me.Memory.Equals(.Memory)) Then
                    Return False
                End If

                If (Not Me.Duplex.Equals(.Duplex)) Then
                    Return False
                End If

                If (Not Me.Adf.Equals(.Adf)) Then
                    Return False
                End If

                If (Not Me.InputUnit.Equals(.InputUnit)) Then
                    Return False
                End If

                If (Not Me.OutputUnit.Equals(.OutputUnit)) Then
                    Return False
                End If

                If (Not Me.Kmrds.Equals(.Kmrds)) Then
                    Return False
                End If

                If (Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice)) Then
                    Return False
                End If

                If (Not Me.KeyCounter.Equals(.KeyCounter)) Then
                    Return False
                End If

                If (Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice)) Then
                    Return False
                End If

                If (Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice)) Then
                    Return False
                End If

                If (Not Me.LoadableDevice.Equals(.LoadableDevice)) Then
                    Return False
                End If

                If (Not Me.EnableCardType.Equals(.EnableCardType)) Then
                    Return False
                End If
            End With

            ' True only when all thirteen members compare equal.
            Return True

        End Function

    End Class


    ''' <summary>
    ''' Holds one color-space string and derives IsColor from it. With no XmlType attribute,
    ''' XmlSerializer uses the class name as the type name, and it leaves the read-only IsColor out
    ''' of the XML.
    ''' </summary>
    Public Class CSensor

        ''' <summary>
        ''' This is the only value IsColor treats as color. It is also the constructor's default, so
        ''' a new CSensor reports IsColor as True.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String

        Public Property ColorSpace() As String
            Get
                Return Me.myColorSpace
            End Get
            Set(ByVal value As String)
                Me.myColorSpace = value
            End Set
        End Property

        Public Sub New()
            myColorSpace = COLORSPACE_COLOR
        End Sub

        ''' <summary>
        ''' ColorSpace is a string, so the new object is independent of Me.
        ''' </summary>
        Public Function Copy() As CSensor

            Dim obj As New CSensor
            obj.ColorSpace = Me.ColorSpace()
            Return obj

        End Function

        ''' <summary>
        ''' Ordinal comparison of ColorSpace; if objInfo is Nothing, or Me holds Nothing in
        ''' ColorSpace, a NullReferenceException is raised.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean

            If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' For example, "FullColor" gives True, while "fullcolor", " FullColor", an empty string or
        ''' Nothing give False, because the value must match the constant exactly.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' An unset or cleared ColorSpace returns False here before the constant is
                ' compared.
                If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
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
    ''' CSupportFunction Class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(Namespace:="DataObjectV345.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction

        ''' <summary>
        ''' Each function flag is stored as a string so it serializes as text, while the IsSupport
        ''' properties below read and write it as a Boolean. Three formats coexist: Copy through
        ''' Fax2 start empty and get "True" or "False" from their setters, SipAdapter and Ifax start
        ''' as "False", and IpAddressFax and UsbHostBoard use "On" and "Off".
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
        ''' Used only by the IpAddressFax and UsbHostBoard members; the other flags use Boolean text
        ''' instead.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' CopyInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CopyInfo() As String

            Get
                ' The property name, not the field name, sets the XML element, so this flag is
                ' written as CopyInfo.
                Return Me.myCopy
            End Get
            Set(ByVal value As String)
                Me.myCopy = value
            End Set
        End Property

        ''' <summary>
        ''' Print
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Print() As String

            Get
                Return Me.myPrint
            End Get
            Set(ByVal value As String)
                Me.myPrint = value
            End Set
        End Property

        ''' <summary>
        ''' Scan
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Scan() As String

            Get
                Return Me.myScan
            End Get
            Set(ByVal value As String)
                Me.myScan = value
            End Set
        End Property

        ''' <summary>
        ''' Fax
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Fax() As String

            Get
                Return Me.myFax
            End Get
            Set(ByVal value As String)
                Me.myFax = value
            End Set
        End Property

        ''' <summary>
        ''' Fax2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Fax2() As String

            Get
                Return Me.myFax2
            End Get
            Set(ByVal value As String)
                Me.myFax2 = value
            End Set
        End Property

        Public Property SipAdapter() As String
            Get
                Return Me.mySipAdapter
            End Get
            Set(ByVal value As String)
                Me.mySipAdapter = value
            End Set
        End Property

        Public Property Ifax() As String
            Get
                Return Me.myIfax
            End Get
            Set(ByVal value As String)
                Me.myIfax = value
            End Set
        End Property

        Public Property IpAddressFax() As String
            Get
                Return Me.myIpAddressFax
            End Get
            Set(ByVal value As String)
                Me.myIpAddressFax = value
            End Set
        End Property

        Public Property UsbHostBoard() As String
            Get
                Return Me.myUsbHostBoard
            End Get
            Set(ByVal value As String)
                Me.myUsbHostBoard = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            ' Copy, Print, Scan, Fax and Fax2 start empty, which their IsSupport getters read as
            ' False without reaching CBool.
            Me.myCopy = ""
            Me.myPrint = ""
            Me.myScan = ""
            Me.myFax = ""
            Me.myFax2 = ""
            ' CStr(False) yields "False", which the IsSupportSipAdapter and IsSupportIfax getters
            ' pass straight to CBool; those getters have no empty-string guard, so they depend on
            ' this non-empty default.
            Me.mySipAdapter = CStr(False)
            Me.myIfax = CStr(False)
            ' IpAddressFax and UsbHostBoard start at "Off", so their IsSupport getters report
            ' False on a new object.
            Me.myIpAddressFax = FUNC_STAUS_OFF
            Me.myUsbHostBoard = FUNC_STAUS_OFF

        End Sub


        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSupportFunction

            ' All nine members are strings, so copying the references gives an independent object;
            ' the Boolean views need no copying because they are computed from these strings.
            Dim objNewInfo As New CSupportFunction()

            With objNewInfo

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

            Return objNewInfo

        End Function


        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean

            ' Compares the stored strings, not the Boolean views, so "True" and "true" differ here
            ' even though CBool reads both as True. For example, set IsSupportCopy = True on one
            ' object and CopyInfo = "true" on another, and Equals returns False at the first
            ' check.
            With objInfo

                If (Not Me.CopyInfo.Equals(.CopyInfo)) Then
                    Return False
                End If

                If (Not Me.Print.Equals(.Print)) Then
                    Return False
                End If

                If (Not Me.Scan.Equals(.Scan)) Then
                    Return False
                End If

                If (Not Me.Fax.Equals(.Fax)) Then
                    Return False
                End If

                If (Not Me.Fax2.Equals(.Fax2)) Then
                    Return False
                End If

                If (Not Me.SipAdapter.Equals(.SipAdapter)) Then
                    Return False
                End If

                If (Not Me.Ifax.Equals(.Ifax)) Then
                    Return False
                End If

                If (Not Me.IpAddressFax.Equals(.IpAddressFax)) Then
                    Return False
                End If

                If (Not Me.UsbHostBoard.Equals(.UsbHostBoard)) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' IsSupportCopy
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean

            Get
                ' CBool on a string accepts "True" or "False" in any letter case, or text that
                ' parses as a number, where zero gives False and any other number True. Any other
                ' text raises InvalidCastException. The constructor leaves myCopy as "", which
                ' this getter reads as False until a value is stored.
                Return Me.myCopy <> "" AndAlso CBool(Me.myCopy)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so a value written here reads back
                ' unchanged through the getter and is the text that appears in XML.
                Me.myCopy = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsSupportPrint
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean

            Get
                Return Me.myPrint <> "" AndAlso CBool(Me.myPrint)
            End Get
            Set(ByVal value As Boolean)
                Me.myPrint = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsSupportScan
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportScan() As Boolean

            Get
                Return Me.myScan <> "" AndAlso CBool(Me.myScan)
            End Get
            Set(ByVal value As Boolean)
                Me.myScan = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsSupportFax
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportFax() As Boolean

            Get
                Return Me.myFax <> "" AndAlso CBool(Me.myFax)
            End Get
            Set(ByVal value As Boolean)
                Me.myFax = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsSupportFax2nd
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean

            Get
                Return Me.myFax2 <> "" AndAlso CBool(Me.myFax2)
            End Get
            Set(ByVal value As Boolean)
                Me.myFax2 = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsSupportSipAdapter
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean

            Get
                ' There is no empty-string guard here. If mySipAdapter is "", for instance after
                ' reading an empty XML element, CBool raises InvalidCastException instead of
                ' returning False. "False" gives False and "1" gives True.
                Return CBool(Me.mySipAdapter)
            End Get
            Set(ByVal value As Boolean)
                Me.mySipAdapter = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean

            Get
                ' Uses the same conversion as IsSupportSipAdapter, so an empty myIfax raises
                ' InvalidCastException rather than reading as False.
                Return CBool(Me.myIfax)
            End Get
            Set(ByVal value As Boolean)
                Me.myIfax = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportIpAddressFax() As Boolean

            Get
                ' Only "Off" reads as False; "On", an empty string or any other value reads as
                ' True.
                If Me.myIpAddressFax = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" rather than CStr(value), which keeps the stored text in the
                ' same format as the getter test and the constructor default.
                If value = True Then
                    Me.myIpAddressFax = FUNC_STAUS_ON
                Else
                    Me.myIpAddressFax = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSupportUsbHostBoard() As Boolean

            Get
                ' Follows the same rule as IsSupportIpAddressFax: anything but "Off", including an
                ' empty string read from XML, gives True.
                If Me.myUsbHostBoard = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myUsbHostBoard = FUNC_STAUS_ON
                Else
                    Me.myUsbHostBoard = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' CUserContanct Class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(TypeName:="UserContact")> _
    Public Class CUserContanct

        ''' <summary>
        ''' Four strings, all empty after construction; the XmlType attribute names the serialized
        ''' type UserContact, the same name CDeviceGeneralInfo gives the element holding it.
        ''' </summary>
        Private myContact As String
        Private myName As String
        Private myLocation As String
        Private myInternalNumber As String

        ''' <summary>
        ''' Contact
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Contact() As String

            Get
                Return Me.myContact
            End Get
            Set(ByVal value As String)
                Me.myContact = value
            End Set
        End Property

        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String

            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>
        ''' Location
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Location() As String

            Get
                Return Me.myLocation
            End Get
            Set(ByVal value As String)
                Me.myLocation = value
            End Set
        End Property

        ''' <summary>
        ''' InternalNumber
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InternalNumber() As String

            Get
                Return Me.myInternalNumber
            End Get
            Set(ByVal value As String)
                Me.myInternalNumber = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            Me.myContact = ""
            Me.myName = ""
            Me.myLocation = ""
            Me.myInternalNumber = ""

        End Sub


        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserContanct

            ' Copying the four string references gives an independent object, so the copy made by
            ' CDeviceGeneralInfo.Copy does not share its user contact with the source.
            Dim objNewInfo As New CUserContanct()

            With objNewInfo

                .Contact = Me.Contact
                .Name = Me.Name
                .Location = Me.Location
                .InternalNumber = Me.InternalNumber
            End With

            Return objNewInfo

        End Function


        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean

            ' objInfo must not be Nothing; each string is compared ordinally, and the first
            ' mismatch returns False.
            With objInfo

                If (Not Me.Contact.Equals(.Contact)) Then
                    Return False
                End If

                If (Not Me.Name.Equals(.Name)) Then
                    Return False
                End If

                If (Not Me.Location.Equals(.Location)) Then
                    Return False
                End If

                If (Not Me.InternalNumber.Equals(.InternalNumber)) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

    ''' <summary>
    ''' CVersion Class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(TypeName:="Version")> _
    Public Class CVersion

        ''' <summary>
        ''' A name and a code, both strings that start empty; the XmlType attribute names the
        ''' serialized type Version.
        ''' </summary>
        Private myName As String
        Private myCode As String

        ''' <summary>
        ''' Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String

            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>
        ''' Code
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Code() As String

            Get
                Return Me.myCode
            End Get
            Set(ByVal value As String)
                Me.myCode = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()

            Me.myName = ""
            Me.myCode = ""

        End Sub


        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVersion

            ' Both members are strings, so this yields a separate object holding the same name and
            ' code.
            Dim objNewInfo As New CVersion()

            With objNewInfo

                .Name = Me.Name
                .Code = Me.Code
            End With

            Return objNewInfo

        End Function


        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CVersion) As Boolean

            ' The comparison is on text, not numeric value. For example, Name "A" with Code "1"
            ' against Name "A" with Code "01" passes the Name check and returns False at the Code
            ' check.
            With objInfo

                If (Not Me.Name.Equals(.Name)) Then
                    Return False
                End If

                If (Not Me.Code.Equals(.Code)) Then
                    Return False
                End If

            End With

            ' Reached only when both the name and the code match ordinally.
            Return True

        End Function

    End Class

End Namespace
