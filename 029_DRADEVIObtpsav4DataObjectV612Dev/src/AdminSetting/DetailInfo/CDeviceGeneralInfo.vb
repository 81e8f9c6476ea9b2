' Holds a device's general identity and regional settings as plain strings, plus nested contact,
' time and version objects, for XML serialization. String fields start as empty strings and nested
' objects as new instances, so a new or partly deserialized object has no Nothing members unless a
' setter assigns one. Copy and Equals visit the same nineteen properties in the same order. String
' members are compared with String.Equals, which is ordinal and case-sensitive, while nested
' members use their own Copy and Equals. The public constants name values for the market-area, Fls
' and external-interface properties, but no setter checks them.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Namespace AdminSetting.DetailInfo
''' <summary>
''' Puts the XML type in the DetailInfo namespace; elements take their property names except
''' UserContanct, which is renamed below.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminSetting.DetailInfo")> _
Public Class CDeviceGeneralInfo

    ''' <summary>
    ''' Every string member defaults to an empty string rather than Nothing, and Equals relies on
    ''' this because it calls String.Equals on this instance's values.
    ''' </summary>
    Private myCompany As String = ""
    Private myOem As String = ""
    Private myProductName As String = ""
    Private myProductID As String = ""
    Private mySerialNumber As String = ""
    Private myExternalIfMode As String = ""

    ''' <summary>
    ''' Nested members are created up front, so Copy and Equals can call into them without first
    ''' testing for Nothing.
    ''' </summary>
    Private myGeneralContact As New CGeneralContact()
    Private myUserContanct As New CUserContanct()
    Private myTime As New CCommonTime()
    Private myGreekEnable As String = ""
    Private myHebrewEnable As String = ""
    Private myMarketArea As String = ""
    Private myMarketArea2 As String = ""
    Private myFaxMarketArea As String = ""
    Private myFls As String = ""
    Private myType8K As String = ""
    Private myType16K As String = ""
    Private myVersionList As New CVersionCollection()
    Private myDeviceID As String = ""

    ''' <summary>
    ''' MarketArea values; MarketArea2 reuses the same three strings and adds Others1 to Others5, so
    ''' a value such as Japan is valid for both properties.
    ''' </summary>
    Public Const MarketArea_Japan As String = "Japan"
    Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
    Public Const MarketArea_Europe As String = "Europe"

    Public Const MarketArea2_Japan As String = "Japan"
    Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
    Public Const MarketArea2_Europe As String = "Europe"
    Public Const MarketArea2_Others1 As String = "Others1"
    Public Const MarketArea2_Others2 As String = "Others2"
    Public Const MarketArea2_Others3 As String = "Others3"
    Public Const MarketArea2_Others4 As String = "Others4"
    Public Const MarketArea2_Others5 As String = "Others5"

    ''' <summary>
    ''' Named values for Fls; the setter stores any string, so these spellings matter only where
    ''' other code compares against them.
    ''' </summary>
    Public Const Fls_Fls1 As String = "Fls1"
    Public Const Fls_Fls2 As String = "Fls2"
    Public Const Fls_Fls3 As String = "Fls3"
    Public Const Fls_Fls4 As String = "Fls4"
    Public Const Fls_Fls5 As String = "Fls5"
    Public Const Fls_Fls6 As String = "Fls6"

    ''' <summary>
    ''' Two-letter codes offered for FaxMarketArea; comparison is case-sensitive, so jp does not
    ''' equal FaxMarketArea_JP.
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
    ''' The value is Mode1, not the constant's upper-case name; because Equals is case-sensitive, an
    ''' object holding MODE1 is not equal to one holding this constant.
    ''' </summary>
    Public Const ExternalIfMode_MODE1 As String = "Mode1"

    Public Property Company() As String
        Get
            Return Me.myCompany
        End Get
        Set(ByVal value As String)
            Me.myCompany = value
        End Set
    End Property
    Public Property Oem() As String
        Get
            Return Me.myOem
        End Get
        Set(ByVal value As String)
            Me.myOem = value
        End Set
    End Property
    Public Property ProductName() As String
        Get
            Return Me.myProductName
        End Get
        Set(ByVal value As String)
            Me.myProductName = value
        End Set
    End Property
    Public Property ProductID() As String
        Get
            Return Me.myProductID
        End Get
        Set(ByVal value As String)
            Me.myProductID = value
        End Set
    End Property
    Public Property SerialNumber() As String
        Get
            Return Me.mySerialNumber
        End Get
        Set(ByVal value As String)
            Me.mySerialNumber = value
        End Set
    End Property
    Public Property ExternalIfMode() As String
        Get
            Return Me.myExternalIfMode
        End Get
        Set(ByVal value As String)
            Me.myExternalIfMode = value
        End Set
    End Property
    Public Property GeneralContact() As CGeneralContact
        Get
            Return Me.myGeneralContact
        End Get
        Set(ByVal value As CGeneralContact)
            Me.myGeneralContact = value
        End Set
    End Property
    ''' <summary>
    ''' The property keeps its own name in code, but the XML element is written and read as
    ''' UserContact, so stored documents depend on this attribute and not on the property name.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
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
    Public Property MarketArea() As String
        Get
            Return Me.myMarketArea
        End Get
        Set(ByVal value As String)
            Me.myMarketArea = value
        End Set
    End Property
    Public Property MarketArea2() As String
        Get
            Return Me.myMarketArea2
        End Get
        Set(ByVal value As String)
            Me.myMarketArea2 = value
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
    Public Property Fls() As String
        Get
            Return Me.myFls
        End Get
        Set(ByVal value As String)
            Me.myFls = value
        End Set
    End Property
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
    ''' VersionList is a collection object and, like the other nested members, is copied and
    ''' compared only through its own Copy and Equals.
    ''' </summary>
    Public Property VersionList() As CVersionCollection
        Get
            Return Me.myVersionList
        End Get
        Set(ByVal value As CVersionCollection)
            Me.myVersionList = value
        End Set
    End Property
    Public Property DeviceID() As String
        Get
            Return Me.myDeviceID
        End Get
        Set(ByVal value As String)
            Me.myDeviceID = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh object and overwrites every member. Strings are assigned directly, which is
    ''' enough because .NET strings are immutable, and the four nested objects are replaced by the
    ''' results of their own Copy methods.
    ''' </summary>
    Public Function Copy() As CDeviceGeneralInfo
        Dim Info As New CDeviceGeneralInfo()

        With Info
            .Company = Me.Company
            .Oem = Me.Oem
            .ProductName = Me.ProductName
            .ProductID = Me.ProductID
            .SerialNumber = Me.SerialNumber
            .ExternalIfMode = Me.ExternalIfMode
            ' Each nested Copy needs a non-Nothing source member; otherwise a
            ' NullReferenceException is raised here.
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
            ' When a property is added, it has to be added here and in Equals as well: a member
            ' left out of Copy keeps its default in the copy, and one left out of Equals is
            ' ignored in comparisons.
            .DeviceID = Me.DeviceID
        End With

        Return Info
    End Function
    ''' <summary>
    ''' Compares members in declaration order and returns False at the first difference. objInfo
    ''' must not be Nothing, and neither may this instance's string members, since each check calls
    ''' Equals on them; a Nothing string on objInfo's side simply compares as unequal. Example:
    ''' Company "A" against "a" returns False at the first check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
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
            ' Collection equality is whatever CVersionCollection.Equals defines; this method adds
            ' no count or ordering check of its own.
            If Not Me.VersionList.Equals(.VersionList) Then Return False
            If Not Me.DeviceID.Equals(.DeviceID) Then Return False
        End With

        Return True
    End Function

End Class
End Namespace
