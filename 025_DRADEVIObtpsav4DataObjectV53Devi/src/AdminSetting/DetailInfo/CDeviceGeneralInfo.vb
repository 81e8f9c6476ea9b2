' Holds a device's general identity and regional settings as an XML-serializable data object:
' string values such as company, product name, serial number, market areas and fax market area,
' plus nested contact, time and version-list objects. The constructor gives every string a
' non-Nothing starting value and creates every nested object, because Copy and Equals call members
' on these fields without checking for Nothing. Copy builds a fresh instance and fills it field by
' field, sending nested objects through their own Copy. Equals walks the same fields in a fixed
' order and stops at the first difference. The public constants list the expected values for the
' market-area, Fls and fax-market-area strings, but the setters accept any string.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Namespace AdminSetting.DetailInfo
''' <summary>
''' XmlSerializer writes and reads this type under the given XML namespace, so changing it changes
''' the serialized contract that stored or exchanged documents must match.
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV53.Device.AdminSetting.DetailInfo")> _
Public Class CDeviceGeneralInfo

#Region "Constructor"

    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Strings start as "" rather than Nothing because Equals calls Me.Company.Equals(...) and
        ' the like directly. A Nothing field on this instance would throw NullReferenceException
        ' there.
        Me.myCompany = ""                                   'Company
        Me.myOem = ""                                       'Oem
        Me.myProductName = ""                               'ProductName
        Me.myProductID = ""                                 'ProductID
        Me.mySerialNumber = ""                              'SerialNumber
        Me.myExternalIfMode = ""                            'ExternalIfMode
        ' The nested objects are created up front so that Copy can call GeneralContact.Copy(),
        ' UserContanct.Copy(), Time.Copy() and VersionList.Copy() on a freshly built instance
        ' without a null check.
        Me.myGeneralContact = New CGeneralContact           'GeneralContact
        Me.myUserContanct = New CUserContanct               'UserContanct
        Me.myTime = New CCommonTime                         'TimeInfo
        Me.myGreekEnable = ""                               'GreekEnable
        Me.myHebrewEnable = ""                              'HebrewEnable
        Me.myMarketArea = ""                                'MarketArea
        Me.myMarketArea2 = ""                               'MarketArea2
        ' FaxMarketArea is the one string that does not start as "". It starts as the
        ' FaxMarketArea_OT constant, so a new instance compares unequal to one whose fax area was
        ' set to "".
        Me.myFaxMarketArea = FaxMarketArea_OT               'FaxMarketArea
        Me.myFls = ""                                       'Fls
        Me.myType8K = ""                                    'Type8K
        Me.myType16K = ""                                   'Type16K
        ' VersionList is a nested collection. Copy and Equals both go through the collection's own
        ' Copy and Equals rather than through its items here.
        Me.myVersionList = New CVersionCollection           'Version List
        Me.myDeviceID = ""               'DeviceID
    End Sub
#End Region

#Region "Constant"
    'MarketArea
    Public Const MarketArea_Japan As String = "Japan"
    ''' <summary>
    ''' These are the expected MarketArea strings. The property setter does not enforce them, and
    ''' Equals compares with ordinal, case-sensitive String.Equals, so "japan" would not match
    ''' MarketArea_Japan.
    ''' </summary>
    Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
    Public Const MarketArea_Europe As String = "Europe"
    'MarketArea2
    Public Const MarketArea2_Japan As String = "Japan"
    ''' <summary>
    ''' MarketArea2 reuses the same three strings as MarketArea and adds Others1 to Others5. Nothing
    ''' in this class ties the two properties together or checks that they agree.
    ''' </summary>
    Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
    Public Const MarketArea2_Europe As String = "Europe"
    Public Const MarketArea2_Others1 As String = "Others1"
    Public Const MarketArea2_Others2 As String = "Others2"
    Public Const MarketArea2_Others3 As String = "Others3"
    Public Const MarketArea2_Others4 As String = "Others4"
    Public Const MarketArea2_Others5 As String = "Others5"
    'Fls
    Public Const Fls_Fls1 As String = "Fls1"
    ''' <summary>
    ''' These are the expected values for the Fls property. They are plain strings with no range
    ''' check anywhere in this class.
    ''' </summary>
    Public Const Fls_Fls2 As String = "Fls2"
    Public Const Fls_Fls3 As String = "Fls3"
    Public Const Fls_Fls4 As String = "Fls4"
    Public Const Fls_Fls5 As String = "Fls5"
    Public Const Fls_Fls6 As String = "Fls6"
    'FaxMarketArea
    Public Const FaxMarketArea_JP As String = "JP"
    ''' <summary>
    ''' These are two-letter strings for FaxMarketArea. Values must match exactly, including case,
    ''' for Equals to treat two instances as equal.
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
    ''' <summary>
    ''' FaxMarketArea_OT is the constructor's default for FaxMarketArea. A caller that never sets
    ''' the fax area therefore serializes and compares with this value.
    ''' </summary>
    Public Const FaxMarketArea_OT As String = "OT"
    Public Const FaxMarketArea_VN As String = "VN"
    Public Const FaxMarketArea_PH As String = "PH"
    Public Const FaxMarketArea_RU As String = "RU"
#End Region

#Region "Public Method"
    ''' <summary>
    ''' copy from this instance and make another instance
    ''' </summary>
    ''' <returns>new instance</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceGeneralInfo
        ' The constructor runs first, so every field briefly holds its default. Every default is
        ' then overwritten below.
        Dim Info As New CDeviceGeneralInfo
        ' Strings are assigned directly because .NET strings are immutable, so the two instances
        ' cannot affect each other through them. The four nested objects go through Copy() so the
        ' clone does not share mutable state with this instance. If any nested property has been
        ' set to Nothing, its .Copy() call throws.
        With Info
            'Company
            .Company = Me.Company
            'Oem
            .Oem = Me.Oem
            'ProductName
            .ProductName = Me.ProductName
            'ProductID
            .ProductID = Me.ProductID
            'SerialNumber
            .SerialNumber = Me.SerialNumber
            'ExternalIfMode
            .ExternalIfMode = Me.ExternalIfMode
            'GeneralContact
            .GeneralContact = Me.GeneralContact.Copy()
            'UserContact
            .UserContanct = Me.UserContanct.Copy()
            'Time
            .Time = Me.Time.Copy()
            'GreekEnable
            .GreekEnable = Me.GreekEnable
            'HebrewEnable
            .HebrewEnable = Me.HebrewEnable
            'MarketArea
            .MarketArea = Me.MarketArea
            'MarketArea2
            .MarketArea2 = Me.MarketArea2
            'FaxMarketArea
            .FaxMarketArea = Me.FaxMarketArea
            'Fls
            .Fls = Me.Fls
            'Type8K
            .Type8K = Me.Type8K
            'Type16K
            .Type16K = Me.Type16K
            'VersionList
            .VersionList = Me.VersionList.Copy()
            'DeviceID
            .DeviceID = Me.DeviceID
        End With
        ' The returned clone holds the same values as this instance, so Equals on the pair returns
        ' True as long as each nested Copy keeps its own Equals true.
        Return Info
    End Function

    ''' <summary>
    ''' Check other object and Return true if same
    ''' </summary>
    ''' <param name="objInfo">object to compare from me</param>
    ''' <returns>true:all values of argument are same as my values false:any value of argument is different</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

        ' All access goes through objInfo, so passing Nothing throws NullReferenceException at the
        ' first .Company read instead of returning False.
        With objInfo
            'Company
            If Me.Company.Equals(.Company) = False Then
                Return False
            End If
            'Oem
            If Me.Oem.Equals(.Oem) = False Then
                Return False
            End If
            'ProductName
            If Me.ProductName.Equals(.ProductName) = False Then
                Return False
            End If
            'ProductID
            If Me.ProductID.Equals(.ProductID) = False Then
                Return False
            End If
            'SerialNumber
            If Me.SerialNumber.Equals(.SerialNumber) = False Then
                Return False
            End If
            ' ExternalIfMode is compared in the same position it holds in Copy, between
            ' SerialNumber and the nested contact objects.
            If Me.ExternalIfMode.Equals(.ExternalIfMode) = False Then
                Return False
            End If
            'GeneralContact
            If Me.GeneralContact.Equals(.GeneralContact) = False Then
                Return False
            End If
            'UserContanct
            If Me.UserContanct.Equals(.UserContanct) = False Then
                Return False
            End If
            'Time
            If Me.Time.Equals(.Time) = False Then
                Return False
            End If
            'GreekEnable
            If Me.GreekEnable.Equals(.GreekEnable) = False Then
                ' From GreekEnable onward the checks form one If/ElseIf chain instead of separate
                ' If blocks. Every branch returns, so the behaviour is the same: the first
                ' differing field, in this order, ends the comparison with False.
                Return False
                'HebrewEnable
            ElseIf Me.HebrewEnable.Equals(.HebrewEnable) = False Then
                Return False
                'MarketArea
            ElseIf Me.MarketArea.Equals(.MarketArea) = False Then
                Return False
                'MarketArea2
            ElseIf Me.MarketArea2.Equals(.MarketArea2) = False Then
                Return False
                'FaxMarketArea
            ElseIf Me.FaxMarketArea.Equals(.FaxMarketArea) = False Then
                Return False
                'Fls
            ElseIf Me.Fls.Equals(.Fls) = False Then
                Return False
                'Type8K
            ElseIf Me.Type8K.Equals(.Type8K) = False Then
                Return False
                'Type16K
            ElseIf Me.Type16K.Equals(.Type16K) = False Then
                Return False
                'VersionList
            ElseIf Me.VersionList.Equals(.VersionList) = False Then
                Return False
                'DeviceID
            ElseIf Me.DeviceID.Equals(.DeviceID) = False Then
                Return False
            End If
        End With

        ' This is reached only when every string and nested object compared equal.
        Return True
    End Function

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Company property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Company() As String
        Set(ByVal Value As String)
            ' The setter stores any value without validation, including Nothing or strings outside
            ' the constants. A Nothing stored here makes this instance's Equals throw.
            Me.myCompany = Value
        End Set
        Get
            Return Me.myCompany
        End Get
    End Property
    ''' <summary>
    ''' This is the backing field. XmlSerializer reads and writes the public Company property, not
    ''' this private field.
    ''' </summary>
    Private myCompany As String

    ''' <summary>
    ''' Oem property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Oem() As String
        Set(ByVal Value As String)
            Me.myOem = Value
        End Set
        Get
            Return Me.myOem
        End Get
    End Property
    Private myOem As String

    ''' <summary>
    ''' ProductName Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProductName() As String
        Set(ByVal Value As String)
            Me.myProductName = Value
        End Set
        Get
            Return Me.myProductName
        End Get
    End Property
    Private myProductName As String

    ''' <summary>
    ''' ProductID Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProductID() As String
        Set(ByVal Value As String)
            Me.myProductID = Value
        End Set
        Get
            Return Me.myProductID
        End Get
    End Property
    Private myProductID As String

    ''' <summary>
    ''' SerialNumber property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SerialNumber() As String
        Set(ByVal Value As String)
            Me.mySerialNumber = Value
        End Set
        Get
            Return Me.mySerialNumber
        End Get
    End Property
    Private mySerialNumber As String

    ''' <summary>
    ''' ExternalIfMode Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExternalIfMode() As String
        Set(ByVal Value As String)
            Me.myExternalIfMode = Value
        End Set
        Get
            Return Me.myExternalIfMode
        End Get
    End Property
    Private myExternalIfMode As String
    ''' <summary>
    ''' GeneralContact Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GeneralContact() As CGeneralContact
        Set(ByVal Value As CGeneralContact)
            ' Assigning Nothing here makes both Copy and Equals throw when they reach
            ' GeneralContact, because both call methods on it without a check.
            Me.myGeneralContact = Value
        End Set
        Get
            Return Me.myGeneralContact
        End Get
    End Property
    Private myGeneralContact As CGeneralContact

    ''' <summary>
    ''' UserContanct property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlElement(ElementName:="UserContact")> _
    Public Property UserContanct() As CUserContanct
        Set(ByVal Value As CUserContanct)
            ' The XmlElement attribute above makes serialization use the element name UserContact,
            ' while the property keeps the name UserContanct. Removing the attribute would change
            ' the XML element name.
            Me.myUserContanct = Value
        End Set
        Get
            Return Me.myUserContanct
        End Get
    End Property
    Private myUserContanct As CUserContanct
    ''' <summary>
    ''' Time Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Time() As CCommonTime
        Set(ByVal Value As CCommonTime)
            ' Time is a nested object deep-copied through CCommonTime.Copy and compared through
            ' its Equals.
            Me.myTime = Value
        End Set
        Get
            Return Me.myTime
        End Get
    End Property
    Private myTime As CCommonTime

    ''' <summary>
    ''' GreekEnable Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property GreekEnable() As String
        Set(ByVal Value As String)
            Me.myGreekEnable = Value
        End Set
        Get
            Return Me.myGreekEnable
        End Get
    End Property
    Private myGreekEnable As String

    ''' <summary>
    ''' HebrewEnable Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HebrewEnable() As String
        Set(ByVal Value As String)
            Me.myHebrewEnable = Value
        End Set
        Get
            Return Me.myHebrewEnable
        End Get
    End Property
    Private myHebrewEnable As String

    ''' <summary>
    ''' MarketArea Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarketArea() As String
        Set(ByVal Value As String)
            ' MarketArea accepts any string. The MarketArea_ constants are the expected values,
            ' and Equals compares them case-sensitively.
            Me.myMarketArea = Value
        End Set
        Get
            Return Me.myMarketArea
        End Get
    End Property
    Private myMarketArea As String

    ''' <summary>
    ''' MarketArea2 Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarketArea2() As String
        Set(ByVal Value As String)
            Me.myMarketArea2 = Value
        End Set
        Get
            Return Me.myMarketArea2
        End Get
    End Property
    Private myMarketArea2 As String
    ''' <summary>
    ''' FaxMarketArea Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FaxMarketArea() As String
        Set(ByVal Value As String)
            ' Any string is stored as-is. Callers should use the FaxMarketArea_ constants so that
            ' equality checks against other instances succeed.
            Me.myFaxMarketArea = Value
        End Set
        Get
            Return Me.myFaxMarketArea
        End Get
    End Property
    Private myFaxMarketArea As String

    ''' <summary>
    ''' Fls Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fls() As String
        Set(ByVal Value As String)
            Me.myFls = Value
        End Set
        Get
            Return Me.myFls
        End Get
    End Property
    Private myFls As String

    ''' <summary>
    ''' Type8K Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type8K() As String
        Set(ByVal Value As String)
            Me.myType8K = Value
        End Set
        Get
            Return Me.myType8K
        End Get
    End Property
    Private myType8K As String

    ''' <summary>
    ''' Type16K Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type16K() As String
        Set(ByVal Value As String)
            Me.myType16K = Value
        End Set
        Get
            Return Me.myType16K
        End Get
    End Property
    Private myType16K As String

    ''' <summary>
    ''' VersionList property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property VersionList() As CVersionCollection
        Set(ByVal Value As CVersionCollection)
            ' Replacing the collection with Nothing makes Copy and Equals throw at the VersionList
            ' step.
            Me.myVersionList = Value
        End Set
        Get
            Return Me.myVersionList
        End Get
    End Property
    Private myVersionList As CVersionCollection
    ''' <summary>
    ''' DeviceID property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceID() As String
        Set(ByVal Value As String)
            ' DeviceID is the last field both Copy and Equals handle. A new field must be added to
            ' the constructor, Copy and Equals together, or clones will lose it and comparisons
            ' will ignore it.
            Me.myDeviceID = Value
        End Set
        Get
            Return Me.myDeviceID
        End Get
    End Property
    Private myDeviceID As String
#End Region

End Class
End Namespace
