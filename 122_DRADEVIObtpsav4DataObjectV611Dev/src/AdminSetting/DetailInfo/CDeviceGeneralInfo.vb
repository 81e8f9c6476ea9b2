' Carries a device's general identity and regional settings as one XML-serializable object:
' company and sales-channel codes, product and serial identifiers, contact details, time settings,
' language flags, market areas, paper-type flags and a version list. Most values are plain
' strings, while the contacts, time and versions are nested objects with their own Copy and
' Equals. The constructor sets every string to "" and every nested object to a new instance. Copy
' and Equals rely on that, because they call methods on each member without checking for Nothing.
' Public constants list string values named for the market-area, Fls, fax-area and external
' interface properties.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' The XmlType namespace places this type's XML under
    ''' DataObjectV611.Device.AdminSetting.DetailInfo. XmlSerializer also needs the public
    ''' parameterless constructor below.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV611.Device.AdminSetting.DetailInfo")> Public Class CDeviceGeneralInfo

        ''' <summary>
        ''' 【プロパティ】カンパニー　コードテーブル参照
        ''' </summary>
        Private myCompany As String
        ''' <summary>
        ''' Company and Oem hold code values as plain strings. Nothing here checks them against any
        ''' table, so any string, including "", is stored as given.
        ''' </summary>
        Public Property Company() As String
            Get
                Company = myCompany
            End Get
            Set(ByVal value As String)
                myCompany = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】販社　コードテーブル参照
        ''' </summary>
        Private myOem As String
        Public Property Oem() As String
            Get
                Oem = myOem
            End Get
            Set(ByVal value As String)
                myOem = value
            End Set
        End Property

        ''' <summary>
        ''' ProductName, ProductID and SerialNumber are free strings that are copied and compared as
        ''' they are. The comparison is ordinal, so serial numbers that differ only in letter case
        ''' make Equals return False.
        ''' </summary>
        Private myProductName As String
        Public Property ProductName() As String
            Get
                ProductName = myProductName
            End Get
            Set(ByVal value As String)
                myProductName = value
            End Set
        End Property

        Private myProductID As String
        Public Property ProductID() As String
            Get
                ProductID = myProductID
            End Get
            Set(ByVal value As String)
                myProductID = value
            End Set
        End Property

        Private mySerialNumber As String
        Public Property SerialNumber() As String
            Get
                SerialNumber = mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】外部I/F切替
        ''' </summary>
        Private myExternalIfMode As String
        ''' <summary>
        ''' ExternalIfMode starts as "", which matches no constant. ExternalIfMode_MODE1 ("Mode1")
        ''' is the only value named for it in this class.
        ''' </summary>
        Public Property ExternalIfMode() As String
            Get
                ExternalIfMode = myExternalIfMode
            End Get
            Set(ByVal value As String)
                myExternalIfMode = value
            End Set
        End Property

        ''' <summary>
        ''' The MarketArea_ and MarketArea2_ constants share the strings Japan, NorthAmerica and
        ''' Europe, so MarketArea_Japan.Equals(MarketArea2_Japan) is True. MarketArea2 adds Others1
        ''' to Others5. Constants are static, so XmlSerializer does not write them.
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
        ''' Fls1 to Fls6 are the six strings named for the Fls property.
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        Public Const Fls_Fls2 As String = "Fls2"
        Public Const Fls_Fls3 As String = "Fls3"
        Public Const Fls_Fls4 As String = "Fls4"
        Public Const Fls_Fls5 As String = "Fls5"
        Public Const Fls_Fls6 As String = "Fls6"
        ''' <summary>
        ''' The fax market area names are two-letter upper-case strings. An ordinal String.Equals
        ''' against a lower-case value such as "jp" returns False.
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
        Public Const ExternalIfMode_MODE1 As String = "Mode1"

        ''' <summary>
        ''' 【プロパティ】General Contact　販社　コードテーブル参照
        ''' </summary>
        Private myGeneralContact As CGeneralContact
        ''' <summary>
        ''' GeneralContact is a nested CGeneralContact. Copy replaces it with a fresh instance from
        ''' CGeneralContact.Copy, so edits to a copy's contact do not reach the source object.
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                GeneralContact = myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                myGeneralContact = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】User Contact　
        ''' </summary>
        Private myUserContanct As CUserContanct
        ''' <summary>
        ''' The XmlElement attribute sets the element name to UserContact, so the XML uses that name
        ''' while code uses UserContanct. Renaming the property alone leaves the XML unchanged.
        ''' </summary>
        <XmlElement("UserContact")>
        Public Property UserContanct() As CUserContanct
            Get
                UserContanct = myUserContanct
            End Get
            Set(ByVal value As CUserContanct)
                myUserContanct = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】時間設定コードテーブル参照
        ''' </summary>
        Private myTime As CCommonTime
        ''' <summary>
        ''' Time is a nested CCommonTime. Like the other nested members, it must stay non-Nothing
        ''' for Copy and Equals to work.
        ''' </summary>
        Public Property Time() As CCommonTime
            Get
                Time = myTime
            End Get
            Set(ByVal value As CCommonTime)
                myTime = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】ギリシャ語対応
        ''' </summary>
        Private myGreekEnable As String
        ''' <summary>
        ''' GreekEnable and HebrewEnable are strings, not Booleans. Any text is stored, and Equals
        ''' compares the exact text.
        ''' </summary>
        Public Property GreekEnable() As String
            Get
                GreekEnable = myGreekEnable
            End Get
            Set(ByVal value As String)
                myGreekEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】ヘブル語対応
        ''' </summary>
        Private myHebrewEnable As String
        Public Property HebrewEnable() As String
            Get
                HebrewEnable = myHebrewEnable
            End Get
            Set(ByVal value As String)
                myHebrewEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】MarketArea
        ''' </summary>
        Private myMarketArea As String
        ''' <summary>
        ''' MarketArea, MarketArea2 and FaxMarketArea are independent strings, and setting one does
        ''' not change the others.
        ''' </summary>
        Public Property MarketArea As String
            Get
                MarketArea = myMarketArea
            End Get
            Set(ByVal value As String)
                myMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】MarketArea2
        ''' </summary>
        Private myMarketArea2 As String
        Public Property MarketArea2() As String
            Get
                MarketArea2 = myMarketArea2
            End Get
            Set(ByVal value As String)
                myMarketArea2 = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】FaxMarketArea
        ''' </summary>
        Private myFaxMarketArea As String
        Public Property FaxMarketArea() As String
            Get
                FaxMarketArea = myFaxMarketArea
            End Get
            Set(ByVal value As String)
                myFaxMarketArea = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Fls
        ''' </summary>
        Private myFls As String
        Public Property Fls() As String
            Get
                Fls = myFls
            End Get
            Set(ByVal value As String)
                myFls = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Type8K
        ''' </summary>
        Private myType8K As String
        ''' <summary>
        ''' Type8K and Type16K are separate string flags that are copied and compared one by one.
        ''' </summary>
        Public Property Type8K() As String
            Get
                Type8K = myType8K
            End Get
            Set(ByVal value As String)
                myType8K = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Type16K
        ''' </summary>
        Private myType16K As String
        Public Property Type16K() As String
            Get
                Type16K = myType16K
            End Get
            Set(ByVal value As String)
                myType16K = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】バージョン情報リスト
        ''' </summary>
        Private myVersionList As CVersionCollection
        ''' <summary>
        ''' VersionList is a collection object. Copy and Equals hand off to the collection's own
        ''' Copy and Equals rather than walking its items here.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                VersionList = myVersionList
            End Get
            Set(ByVal value As CVersionCollection)
                myVersionList = value
            End Set
        End Property

        ''' <summary>
        ''' DeviceID
        ''' </summary>
        Private myDeviceID As String
        ''' <summary>
        ''' DeviceID comes last in both Copy and Equals. A new string property needs an entry in the
        ''' constructor, Copy and Equals; otherwise copies lose it and Equals ignores it.
        ''' </summary>
        Public Property DeviceID() As String
            Get
                DeviceID = myDeviceID
            End Get
            Set(ByVal value As String)
                myDeviceID = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every string starts as "" rather than Nothing, so Equals can call String.Equals on a
            ' fresh instance. XML that lacks an element leaves the "" default in place after
            ' XmlSerializer runs this constructor.
            Me.myCompany = ""
            Me.myOem = ""
            Me.myProductName = ""
            Me.myProductID = ""
            Me.mySerialNumber = ""
            Me.myExternalIfMode = ""
            ' Nested members get new instances, so a freshly built object can be copied and
            ' compared without null checks.
            Me.myGeneralContact = New CGeneralContact
            Me.myUserContanct = New CUserContanct
            Me.myTime = New CCommonTime
            Me.myGreekEnable = ""
            Me.myHebrewEnable = ""
            Me.myMarketArea = ""
            Me.myMarketArea2 = ""
            Me.myFaxMarketArea = ""
            Me.myFls = ""
            Me.myType8K = ""
            Me.myType16K = ""
            Me.myVersionList = New CVersionCollection
            Me.myDeviceID = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド。属性値を全てコピーする。
        ''' </summary>
        Public Function Copy() As CDeviceGeneralInfo
            ' The new instance already holds its own defaults, and every one of them is
            ' overwritten below.
            Dim ret As New CDeviceGeneralInfo

            With ret
                ' Strings are immutable, so sharing the same string references between source and
                ' copy is enough for these members.
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' Nested objects are duplicated through their own Copy. If any of them is Nothing
                ' on this instance, this line throws a NullReferenceException.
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
            Copy = ret
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかの判定を行う
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' objInfo must not be Nothing, and each string on this instance must be non-Nothing,
            ' since every check calls Equals on this side's value. Checks run in declaration order
            ' and return False at the first mismatch. For example, two instances that differ only
            ' in Fls return False at the Fls check after fourteen passing checks. This is not an
            ' override, so calls through an Object reference use the inherited Equals.
            With objInfo
                ' String.Equals here is ordinal and case-sensitive, so "Japan" and "JAPAN" differ.
                ' A Nothing argument simply gives False.
                If Not Me.Company.Equals(.Company) Then Return False
                If Not Me.Oem.Equals(.Oem) Then Return False
                If Not Me.ProductName.Equals(.ProductName) Then Return False
                If Not Me.ProductID.Equals(.ProductID) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then Return False
                ' Nested members compare through their own Equals. For GeneralContact that is the
                ' field-by-field CGeneralContact.Equals.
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
            ' Reached only when all nineteen checks pass.
            Return True
        End Function

    End Class
End Namespace
