' Holds a device's administrative detail settings as XML-serializable objects: controller-related
' lists, general identity and contact data, installed options and a scanner colour setting. Every
' class starts its reference members as new objects or empty strings, so Copy and Equals can reach
' members without null checks as long as callers never assign Nothing. Copy builds a fresh
' instance and fills it member by member. It calls Copy on nested objects and assigns strings
' directly. Equals compares the members one at a time and returns False at the first mismatch.
' CLoadingOption and CSensor also derive Boolean capability answers from their stored members.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Controller要素を定義したクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
#Region "プロパティ"
        ''' <summary>
        ''' ControllerDetail要素：C_Class_ControllerDetail
        ''' </summary>
        Private myControllerDetailList As Parameter.CControllerDetailCollection
        ''' <summary>
        ''' The getter returns the stored collection itself, so changes made through it change this
        ''' instance. The setter takes any reference, including Nothing; after Nothing is assigned,
        ''' Copy and Equals fail when they call members of the collection.
        ''' </summary>
        Public Property ControllerDetailList() As Parameter.CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal Value As Parameter.CControllerDetailCollection)
                myControllerDetailList = Value
            End Set
        End Property

        ''' <summary>
        ''' ReportPrint要素：C_Class_ReportPrint
        ''' </summary>
        Private myReportPrintList As Parameter.CReportPrintCollection
        ''' <summary>
        ''' Same contract as ControllerDetailList: shared by reference through the getter, created
        ''' empty by the constructor, and expected to be non-Nothing whenever Copy or Equals runs.
        ''' </summary>
        Public Property ReportPrintList() As Parameter.CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal Value As Parameter.CReportPrintCollection)
                myReportPrintList = Value
            End Set
        End Property

        ''' <summary>
        ''' PdlInfo要素：C_Class_PdlInfo
        ''' </summary>
        Private myPdlInfoList As Parameter.CPdlInfoCollection
        ''' <summary>
        ''' Same contract as the other two lists: the constructor creates it empty and Copy and
        ''' Equals dereference it without checking for Nothing.
        ''' </summary>
        Public Property PdlInfoList() As Parameter.CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal Value As Parameter.CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' All three collections are created here, not left as Nothing, so a freshly built
            ' instance can be copied or compared at once. The public parameterless constructor is
            ' also what XmlSerializer needs to create the object before it fills properties.
            myControllerDetailList = New Parameter.CControllerDetailCollection
            myReportPrintList = New Parameter.CReportPrintCollection
            myPdlInfoList = New Parameter.CPdlInfoCollection
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCControllerInfListクラス</returns>
        Public Function Copy() As CControllerInfList
            ' The new instance first gets its own empty collections from the constructor. The
            ' assignments below replace them straight away, so those empty collections are
            ' discarded.
            Dim tmp As CControllerInfList = New CControllerInfList

            With tmp
                ' Each list is replaced by the result of that collection's own Copy. How deep the
                ' copy goes is decided by the collection class.
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With

            Return tmp
        End Function

        ''' <summary>
        ''' 他のCControllerInfListクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCControllerInfListクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' objInfo is dereferenced without a check, so passing Nothing raises
            ' NullReferenceException rather than returning False.
            With objInfo
                ' The lists are checked in declaration order and the first mismatch returns at
                ' once. Example: if the controller details differ, the report-print and PDL lists
                ' are never compared.
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                End If
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                End If
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With
            ' Reached only when all three list comparisons succeeded.
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' DeviceGeneralInfo要素を定義したクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminSetting.DetailInfo")> _
    Public Class CDeviceGeneralInfo

#Region "定数定義"
        ''' <summary>
        ''' MarketArea項目
        ''' </summary>
        ''' <remarks>日本</remarks>
        Public Const MarketArea_Japan As String = "Japan"
        ''' <summary>
        ''' MarketArea項目
        ''' </summary>
        ''' <remarks>北米</remarks>
        Public Const MarketArea_NorthAmerica As String = "NorthAmerica"
        ''' <summary>
        ''' MarketArea項目
        ''' </summary>
        ''' <remarks>欧州</remarks>
        Public Const MarketArea_Europe As String = "Europe"

        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>日本</remarks>
        Public Const MarketArea2_Japan As String = "Japan"
        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>北米</remarks>
        Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"
        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>欧州</remarks>
        Public Const MarketArea2_Europe As String = "Europe"
        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>その他</remarks>
        Public Const MarketArea2_Others1 As String = "Others1"
        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>その他</remarks>
        Public Const MarketArea2_Others2 As String = "Others2"
        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>その他</remarks>
        Public Const MarketArea2_Others3 As String = "Others3"
        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>その他</remarks>
        Public Const MarketArea2_Others4 As String = "Others4"
        ''' <summary>
        ''' MarketArea2項目
        ''' </summary>
        ''' <remarks>その他</remarks>
        Public Const MarketArea2_Others5 As String = "Others5"

        ''' <summary>
        ''' Fls項目
        ''' </summary>
        Public Const Fls_Fls1 As String = "Fls1"
        ''' <summary>
        ''' Fls項目
        ''' </summary>
        Public Const Fls_Fls2 As String = "Fls2"
        ''' <summary>
        ''' Fls項目
        ''' </summary>
        Public Const Fls_Fls3 As String = "Fls3"
        ''' <summary>
        ''' Fls項目
        ''' </summary>
        Public Const Fls_Fls4 As String = "Fls4"
        ''' <summary>
        ''' Fls項目
        ''' </summary>
        Public Const Fls_Fls5 As String = "Fls5"
        ''' <summary>
        ''' Fls項目
        ''' </summary>
        Public Const Fls_Fls6 As String = "Fls6"

        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：JP（「日本」）</remarks>
        Public Const FaxMarketArea_JP As String = "JP"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：AU（「オーストラリア」）</remarks>
        Public Const FaxMarketArea_AU As String = "AU"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：NZ（「ニュージーランド」）</remarks>
        Public Const FaxMarketArea_NZ As String = "NZ"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：EU（「欧州」）</remarks>
        Public Const FaxMarketArea_EU As String = "EU"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：DE（「ドイツ」）</remarks>
        Public Const FaxMarketArea_DE As String = "DE"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：GB（「イギリス」）</remarks>
        Public Const FaxMarketArea_GB As String = "GB"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：FR（「フランス」）</remarks>
        Public Const FaxMarketArea_FR As String = "FR"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：CH（「スイス」）</remarks>
        Public Const FaxMarketArea_CH As String = "CH"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：NL（「オランダ」）</remarks>
        Public Const FaxMarketArea_NL As String = "NL"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：BE（「ベルギー」）</remarks>
        Public Const FaxMarketArea_BE As String = "BE"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：BR（「ブラジル」）</remarks>
        Public Const FaxMarketArea_BR As String = "BR"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：AT（「オーストリア」）</remarks>
        Public Const FaxMarketArea_AT As String = "AT"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：NO（「ノルウェー」）</remarks>
        Public Const FaxMarketArea_NO As String = "NO"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：SE（「スウェーデン」）</remarks>
        Public Const FaxMarketArea_SE As String = "SE"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：FI（「フィンランド」）</remarks>
        Public Const FaxMarketArea_FI As String = "FI"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：IE（「アイルランド」）</remarks>
        Public Const FaxMarketArea_IE As String = "IE"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：DK（「デンマーク」）</remarks>
        Public Const FaxMarketArea_DK As String = "DK"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：IT（「イタリア」）</remarks>
        Public Const FaxMarketArea_IT As String = "IT"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：ES（「スペイン」）</remarks>
        Public Const FaxMarketArea_ES As String = "ES"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：PT（「ポルトガル」）</remarks>
        Public Const FaxMarketArea_PT As String = "PT"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：PL（「ポーランド」）</remarks>
        Public Const FaxMarketArea_PL As String = "PL"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：ZA（「南アフリカ」）</remarks>
        Public Const FaxMarketArea_ZA As String = "ZA"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：TW（「台湾」）</remarks>
        Public Const FaxMarketArea_TW As String = "TW"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：SA（「サウジアラビア」）</remarks>
        Public Const FaxMarketArea_SA As String = "SA"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：CN（「中国」）</remarks>
        Public Const FaxMarketArea_CN As String = "CN"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：MY（「マレーシア」）</remarks>
        Public Const FaxMarketArea_MY As String = "MY"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：SG（「シンガポール」）</remarks>
        Public Const FaxMarketArea_SG As String = "SG"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：KR（「韓国」）</remarks>
        Public Const FaxMarketArea_KR As String = "KR"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：US（「米国」）</remarks>
        Public Const FaxMarketArea_US As String = "US"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：CA（「カナダ」）</remarks>
        Public Const FaxMarketArea_CA As String = "CA"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：AR（「アルゼンチン」）</remarks>
        Public Const FaxMarketArea_AR As String = "AR"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：HK（「香港」）</remarks>
        Public Const FaxMarketArea_HK As String = "HK"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：OT（「その他」）</remarks>
        Public Const FaxMarketArea_OT As String = "OT"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：VN（「ベトナム」）</remarks>
        Public Const FaxMarketArea_VN As String = "VN"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：PH（「フィリピン」）</remarks>
        Public Const FaxMarketArea_PH As String = "PH"
        ''' <summary>
        ''' FaxMarketArea項目
        ''' </summary>
        ''' <remarks>国別コード：RU（「ロシア連邦」）</remarks>
        Public Const FaxMarketArea_RU As String = "RU"

        ''' <summary>
        ''' ExternalIfMode項目
        ''' </summary>
        ''' <remarks>Mode1</remarks>
        Public Const ExternalIfMode_MODE1 As String = "Mode1"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Company要素
        ''' </summary>
        Private myCompany As String = ""
        ''' <summary>
        ''' Each plain string member starts as "" instead of Nothing because Equals calls
        ''' String.Equals on this instance's value. A Nothing here would raise
        ''' NullReferenceException in Equals, although Copy would pass it through unchanged.
        ''' </summary>
        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                myCompany = Value
            End Set
        End Property

        ''' <summary>
        ''' Oem要素
        ''' </summary>
        Private myOem As String = ""
        ''' <summary>
        ''' Stored and compared as an opaque string with no validation or trimming.
        ''' </summary>
        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property

        ''' <summary>
        ''' ProductName要素
        ''' </summary>
        Private myProductName As String = ""
        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property

        ''' <summary>
        ''' ProductID 要素
        ''' </summary>
        Private myProductID As String = ""
        ''' <summary>
        ''' Compared with String.Equals, which is ordinal and case-sensitive, so IDs differing only
        ''' in letter case count as different.
        ''' </summary>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property

        ''' <summary>
        ''' SerialNumber 要素
        ''' </summary>
        Private mySerialNumber As String = ""
        ''' <summary>
        ''' Kept as a string, so leading zeros and letters survive exactly as given.
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' ExternalIfMode要素
        ''' </summary>
        Private myExternalIfMode As String = ""
        ''' <summary>
        ''' The class defines only one named value for this member, ExternalIfMode_MODE1 ("Mode1").
        ''' The setter accepts any string, so other values pass through Copy and Equals unchanged.
        ''' </summary>
        Public Property ExternalIfMode() As String
            Get
                Return myExternalIfMode
            End Get
            Set(ByVal Value As String)
                myExternalIfMode = Value
            End Set
        End Property

        ''' <summary>
        ''' GeneralContact要素
        ''' </summary>
        Private myGeneralContact As CGeneralContact = New CGeneralContact
        ''' <summary>
        ''' The nested object is created by the field initializer, so it exists before the
        ''' constructor body runs. Equals on this class relies on that.
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal Value As CGeneralContact)
                myGeneralContact = Value
            End Set
        End Property

        ''' <summary>
        ''' UserContanct要素
        ''' </summary>
        Private myUserContanct As CUserContanct = New CUserContanct
        ''' <summary>
        ''' The XmlElement attribute sets the XML element name to "UserContact" while the property
        ''' keeps its own spelling. Renaming the property leaves the XML name unchanged as long as
        ''' the attribute stays, and removing the attribute would change the element name that is
        ''' written and read.
        ''' </summary>
        <XmlElement(ElementName:="UserContact")> _
        Public Property UserContanct() As CUserContanct
            Get
                Return myUserContanct
            End Get
            Set(ByVal Value As CUserContanct)
                myUserContanct = Value
            End Set
        End Property

        ''' <summary>
        ''' Time要素
        ''' </summary>
        Private myTime As Device.Common.CCommonTime = New Device.Common.CCommonTime
        ''' <summary>
        ''' Copy and Equals delegate to the time object's own Copy and Equals methods, so what
        ''' counts as an equal time is decided by that class.
        ''' </summary>
        Public Property Time() As Device.Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' GreekEnable要素
        ''' </summary>
        Private myGreekEnable As String = ""
        ''' <summary>
        ''' Stored as a string, not a Boolean. Whatever text is supplied is kept and compared
        ''' exactly, and nothing here parses it.
        ''' </summary>
        Public Property GreekEnable() As String
            Get
                Return myGreekEnable
            End Get
            Set(ByVal Value As String)
                myGreekEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' HebrewEnable要素
        ''' </summary>
        Private myHebrewEnable As String = ""
        ''' <summary>
        ''' Same handling as GreekEnable: free text, compared ordinally and case-sensitively.
        ''' </summary>
        Public Property HebrewEnable() As String
            Get
                Return myHebrewEnable
            End Get
            Set(ByVal Value As String)
                myHebrewEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' MarketArea
        ''' </summary>
        Private myMarketArea As String = ""
        ''' <summary>
        ''' The MarketArea_ constants above list the intended values, but the setter does not
        ''' enforce them. Because comparison is case-sensitive, "Japan" and "japan" make two
        ''' instances unequal.
        ''' </summary>
        Public Property MarketArea() As String
            Get
                Return myMarketArea
            End Get
            Set(ByVal Value As String)
                myMarketArea = Value
            End Set
        End Property

        ''' <summary>
        ''' MarketArea2
        ''' </summary>
        Private myMarketArea2 As String = ""
        ''' <summary>
        ''' Its constants reuse the three MarketArea strings and add Others1 to Others5, so "Japan"
        ''' is valid in both members. The two members are stored and compared independently of each
        ''' other.
        ''' </summary>
        Public Property MarketArea2() As String
            Get
                Return myMarketArea2
            End Get
            Set(ByVal Value As String)
                myMarketArea2 = Value
            End Set
        End Property

        ''' <summary>
        ''' FaxMarketArea
        ''' </summary>
        Private myFaxMarketArea As String = ""
        ''' <summary>
        ''' The FaxMarketArea_ constants are two-letter codes. The property keeps whatever string it
        ''' is given, and nothing here checks it against that list.
        ''' </summary>
        Public Property FaxMarketArea() As String
            Get
                Return myFaxMarketArea
            End Get
            Set(ByVal Value As String)
                myFaxMarketArea = Value
            End Set
        End Property

        ''' <summary>
        ''' Fls要素
        ''' </summary>
        Private myFls As String = ""
        ''' <summary>
        ''' The intended values are the Fls_ constants Fls1 through Fls6. Nothing in the setter
        ''' enforces that range.
        ''' </summary>
        Public Property Fls() As String
            Get
                Return myFls
            End Get
            Set(ByVal Value As String)
                myFls = Value
            End Set
        End Property

        ''' <summary>
        ''' Type8K要素
        ''' </summary>
        Private myType8K As String = ""
        ''' <summary>
        ''' A string flag with no parsing. Equals compares the exact text.
        ''' </summary>
        Public Property Type8K() As String
            Get
                Return myType8K
            End Get
            Set(ByVal Value As String)
                myType8K = Value
            End Set
        End Property

        ''' <summary>
        ''' Type16K要素
        ''' </summary>
        Private myType16K As String = ""
        ''' <summary>
        ''' Handled like Type8K: kept and compared as exact text.
        ''' </summary>
        Public Property Type16K() As String
            Get
                Return myType16K
            End Get
            Set(ByVal Value As String)
                myType16K = Value
            End Set
        End Property

        ''' <summary>
        ''' VersionList要素
        ''' </summary>
        Private myVersionList As CVersionCollection = New CVersionCollection
        ''' <summary>
        ''' Created empty by its initializer. Copy calls the collection's Copy, so the copy does not
        ''' hold this reference.
        ''' </summary>
        Public Property VersionList() As CVersionCollection
            Get
                Return myVersionList
            End Get
            Set(ByVal Value As CVersionCollection)
                myVersionList = Value
            End Set
        End Property

        ''' <summary>
        ''' DeviceID 要素
        ''' </summary>
        Private myDeviceID As String = ""
        ''' <summary>
        ''' Last member handled in both Copy and Equals. A new member must be added to both methods,
        ''' or copies will silently lose it and comparisons will ignore it.
        ''' </summary>
        Public Property DeviceID() As String
            Get
                Return myDeviceID
            End Get
            Set(ByVal Value As String)
                myDeviceID = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' The body does nothing because every field already got its default from its
            ' declaration. In VB, field initializers run before the constructor body.
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCDeviceGeneralInfoクラス</returns>
        Public Function Copy() As CDeviceGeneralInfo
            ' The new instance starts with fresh default members, and every member is then
            ' overwritten below.
            Dim tmp As CDeviceGeneralInfo = New CDeviceGeneralInfo

            With tmp
                ' Strings are immutable in .NET, so assigning the same reference gives the copy an
                ' independent value that later changes on either side cannot affect.
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' Nested objects go through their own Copy so the result does not share the
                ' contact, user-contact, time or version objects with the source.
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

            Return tmp
        End Function

        ''' <summary>
        ''' 他のCDeviceGeneralInfoクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCDeviceGeneralInfoクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
            ' objInfo is not checked for Nothing. A Nothing argument raises NullReferenceException
            ' on the first member access.
            With objInfo
                ' String.Equals is ordinal and case-sensitive. Example: "ABC" and "abc" return
                ' False here. This instance's member must not be Nothing; the other side's member
                ' may be Nothing and then just compares unequal.
                If Not Me.Company.Equals(.Company) Then
                    Return False
                End If
                If Not Me.Oem.Equals(.Oem) Then
                    Return False
                End If
                If Not Me.ProductName.Equals(.ProductName) Then
                    Return False
                End If
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not Me.SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If
                If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then
                    Return False
                End If
                ' .GeneralContact is typed as CGeneralContact, so this call binds to that class's
                ' typed Equals overload and compares field by field, not by reference.
                If Not Me.GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If
                ' Binds to the Equals of the user-contact type, which decides what counts as equal
                ' contact data.
                If Not Me.UserContanct.Equals(.UserContanct) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
                If Not Me.GreekEnable.Equals(.GreekEnable) Then
                    Return False
                End If
                If Not Me.HebrewEnable.Equals(.HebrewEnable) Then
                    Return False
                End If
                If Not Me.MarketArea.Equals(.MarketArea) Then
                    Return False
                End If
                If Not Me.MarketArea2.Equals(.MarketArea2) Then
                    Return False
                End If
                If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then
                    Return False
                End If
                If Not Me.Fls.Equals(.Fls) Then
                    Return False
                End If
                If Not Me.Type8K.Equals(.Type8K) Then
                    Return False
                End If
                If Not Me.Type16K.Equals(.Type16K) Then
                    Return False
                End If
                ' The version list is compared by the collection's own Equals, so the result
                ' depends on how that class treats item order and count.
                If Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                End If
                If Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            ' Returned only after all nineteen members matched.
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' GeneralContact 要素を定義したクラス
    ''' </summary>
    <XmlType(TypeName:="GeneralContact")> _
    Public Class CGeneralContact

#Region "プロパティ"
        ''' <summary>
        ''' SiteName 要素
        ''' </summary>
        Private mySiteName As String = ""
        ''' <summary>
        ''' All ten members of this class are plain strings that default to "", which keeps Equals
        ''' from dereferencing Nothing on this instance.
        ''' </summary>
        Public Property SiteName() As String
            Get
                Return mySiteName
            End Get
            Set(ByVal Value As String)
                mySiteName = Value
            End Set
        End Property

        ''' <summary>
        ''' Info 要素
        ''' </summary>
        Private myInfo As String = ""
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' ProductHelpUrl 要素
        ''' </summary>
        Private myProductHelpUrl As String = ""
        ''' <summary>
        ''' URL-like members are stored as given. Nothing here checks their format or normalises
        ''' them, so trailing slashes or letter case make values unequal.
        ''' </summary>
        Public Property ProductHelpUrl() As String
            Get
                Return myProductHelpUrl
            End Get
            Set(ByVal Value As String)
                myProductHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' CorpUrl 要素
        ''' </summary>
        Private myCorpUrl As String = ""
        Public Property CorpUrl() As String
            Get
                Return myCorpUrl
            End Get
            Set(ByVal Value As String)
                myCorpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' SupplyInfo 要素
        ''' </summary>
        Private mySupplyInfo As String = ""
        Public Property SupplyInfo() As String
            Get
                Return mySupplyInfo
            End Get
            Set(ByVal Value As String)
                mySupplyInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' PhoneNumber 要素
        ''' </summary>
        Private myPhoneNumber As String = ""
        ''' <summary>
        ''' Stored as entered. Formatting differences such as spaces or dashes make two otherwise
        ''' identical contacts unequal.
        ''' </summary>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal Value As String)
                myPhoneNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' EmailAddress 要素
        ''' </summary>
        Private myEmailAddress As String = ""
        Public Property EmailAddress() As String
            Get
                Return myEmailAddress
            End Get
            Set(ByVal Value As String)
                myEmailAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' UtilityLink 要素
        ''' </summary>
        Private myUtilityLink As String = ""
        Public Property UtilityLink() As String
            Get
                Return myUtilityLink
            End Get
            Set(ByVal Value As String)
                myUtilityLink = Value
            End Set
        End Property

        ''' <summary>
        ''' OnlineHelpUrl 要素
        ''' </summary>
        Private myOnlineHelpUrl As String = ""
        Public Property OnlineHelpUrl() As String
            Get
                Return myOnlineHelpUrl
            End Get
            Set(ByVal Value As String)
                myOnlineHelpUrl = Value
            End Set
        End Property

        ''' <summary>
        ''' DriverUrl 要素
        ''' </summary>
        Private myDriverUrl As String = ""
        Public Property DriverUrl() As String
            Get
                Return myDriverUrl
            End Get
            Set(ByVal Value As String)
                myDriverUrl = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' Nothing to do here; the field initializers have already set every member to "".
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCGeneralContactクラス</returns>
        Public Function Copy() As CGeneralContact
            ' Every member is a string, so assigning each reference produces a fully independent
            ' copy.
            Dim tmp As CGeneralContact = New CGeneralContact

            With tmp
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

            Return tmp
        End Function

        ''' <summary>
        ''' 他のCGeneralContactクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCGeneralContactクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
            ' objInfo must not be Nothing, because its members are read without a check.
            With objInfo
                ' Comparisons run in declaration order and stop at the first difference. Each one
                ' is ordinal and case-sensitive.
                If Not Me.SiteName.Equals(.SiteName) Then
                    Return False
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If
                If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then
                    Return False
                End If
                If Not Me.CorpUrl.Equals(.CorpUrl) Then
                    Return False
                End If
                If Not Me.SupplyInfo.Equals(.SupplyInfo) Then
                    Return False
                End If
                If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                    Return False
                End If
                If Not Me.EmailAddress.Equals(.EmailAddress) Then
                    Return False
                End If
                If Not Me.UtilityLink.Equals(.UtilityLink) Then
                    Return False
                End If
                If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then
                    Return False
                End If
                If Not Me.DriverUrl.Equals(.DriverUrl) Then
                    Return False
                End If
            End With
            ' All ten string members matched exactly.
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Option要素を定義したクラス
    ''' </summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

#Region "定数定義"
        ''' <summary>オプション有り</summary>
        Public Const Com_On As String = "On"
        ''' <summary>オプション無し</summary>
        Public Const Com_Off As String = "Off"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' HDD 要素
        ''' </summary>
        ''' <remarks>C_Class_Hdd</remarks>
        Private myHdd As Parameter.CHdd = New Parameter.CHdd
        ''' <summary>
        ''' IsSupportHddFunction reads this member through the backing field, so replacing it
        ''' through the setter changes that method's answer.
        ''' </summary>
        Public Property Hdd() As Parameter.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As Parameter.CHdd)
                myHdd = Value
            End Set
        End Property

        ''' <summary>
        ''' SSD 要素
        ''' </summary>
        ''' <remarks>C_Class_Ssd</remarks>
        Private mySsd As Parameter.CSsd = New Parameter.CSsd
        ''' <summary>
        ''' Also read by IsSupportHddFunction, but only when the HDD object reports it is not
        ''' installed.
        ''' </summary>
        Public Property Ssd() As Parameter.CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal Value As Parameter.CSsd)
                mySsd = Value
            End Set
        End Property

        ''' <summary>
        ''' Memory 要素
        ''' </summary>
        ''' <remarks>C_Class_Memory</remarks>
        Private myMemory As Parameter.CMemory = New Parameter.CMemory
        ''' <summary>
        ''' Nested option object. Copy and Equals delegate to its own methods.
        ''' </summary>
        Public Property Memory() As Parameter.CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As Parameter.CMemory)
                myMemory = Value
            End Set
        End Property

        ''' <summary>
        ''' Duplex 要素
        ''' </summary>
        ''' <remarks>C_Class_Duplex</remarks>
        Private myDuplex As Parameter.CDuplex = New Parameter.CDuplex
        Public Property Duplex() As Parameter.CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As Parameter.CDuplex)
                myDuplex = Value
            End Set
        End Property

        ''' <summary>
        ''' Adf 要素
        ''' </summary>
        ''' <remarks>C_Class_Adf</remarks>
        Private myAdf As Parameter.CAdf = New Parameter.CAdf
        Public Property Adf() As Parameter.CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As Parameter.CAdf)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Input 要素
        ''' </summary>
        ''' <remarks>C_Class_Input</remarks>
        Private myInputUnit As Parameter.CInputUnit = New Parameter.CInputUnit
        ''' <summary>
        ''' Serialized under the element name "Input", not the property name. The attribute keeps
        ''' the XML name stable if the property is renamed.
        ''' </summary>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As Parameter.CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal Value As Parameter.CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Output 要素
        ''' </summary>
        ''' <remarks>C_Class_Output</remarks>
        Private myOutputUnit As Parameter.COutputUnit = New Parameter.COutputUnit
        ''' <summary>
        ''' Serialized under the element name "Output", for the same reason as InputUnit.
        ''' </summary>
        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As Parameter.COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal Value As Parameter.COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Kmrds
        ''' </summary>
        ''' <remarks>KMRDS要素</remarks>
        Private myKmrds As String = ""
        ''' <summary>
        ''' The Com_On and Com_Off constants exist, but this setter and the other string setters
        ''' here accept any text. Equals compares that text ordinally.
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        ''' <summary>
        ''' ExternalTrackManagementDevice
        ''' </summary>
        ''' <remarks>ExternalTrackManagementDevice</remarks>
        Private myExternalTrackManagementDevice As String = ""
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' KeyCounter
        ''' </summary>
        ''' <remarks>KeyCounter要素</remarks>
        Private myKeyCounter As String = ""
        ''' <summary>
        ''' String member handled like Kmrds: default "", copied by reference and compared
        ''' case-sensitively.
        ''' </summary>
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' CardAuthenticationDevice
        ''' </summary>
        ''' <remarks>CardAuthenticationDevice要素</remarks>
        Private myCardAuthenticationDevice As String = ""
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' BiometricAuthenticationDevice
        ''' </summary>
        ''' <remarks>BiometricAuthenticationDevice要素</remarks>
        Private myBiometricAuthenticationDevice As String = ""
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' LoadableDevice
        ''' </summary>
        ''' <remarks>LoadableDevice要素</remarks>
        Private myLoadableDevice As String = ""
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' EnableCardType
        ''' </summary>
        ''' <remarks>C_Class_EnableCardType</remarks>
        Private myEnableCardType As Parameter.CEnableCardType = New Parameter.CEnableCardType
        ''' <summary>
        ''' The element name given here is the same as the property name. It pins the XML name in
        ''' case the property is renamed.
        ''' </summary>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As Parameter.CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set(ByVal Value As Parameter.CEnableCardType)
                myEnableCardType = Value
            End Set
        End Property

        ''' <summary>
        ''' BiometricAuthDeviceType
        ''' </summary>
        ''' <remarks>BiometricAuthDeviceType要素</remarks>
        Private myBiometricAuthDeviceType As String = ""
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' Field initializers have already created every nested object and set every string to
            ' "".
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCLoadingOption</returns>
        Public Function Copy() As CLoadingOption
            ' The copy starts with its own default members, which the assignments below replace.
            Dim tmp As CLoadingOption = New CLoadingOption

            With tmp
                ' Each nested object is copied through its own Copy. The string members further
                ' down are assigned directly, since strings are immutable.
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

            Return tmp
        End Function

        ''' <summary>
        ''' 他のCLoadingOptionクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCLoadingOptionクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' objInfo is dereferenced without a check, so Nothing raises NullReferenceException.
            With objInfo
                ' Nested objects are compared before the string members. The first mismatch in
                ' declaration order returns False.
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Me.Ssd.Equals(.Ssd) Then
                    Return False
                End If
                If Not Me.Memory.Equals(.Memory) Then
                    Return False
                End If
                If Not Me.Duplex.Equals(.Duplex) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not Me.InputUnit.Equals(.InputUnit) Then
                    Return False
                End If
                If Not Me.OutputUnit.Equals(.OutputUnit) Then
                    Return False
                End If
                If Not Me.Kmrds.Equals(.Kmrds) Then
                    Return False
                End If
                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                    Return False
                End If
                If Not Me.KeyCounter.Equals(.KeyCounter) Then
                    Return False
                End If
                If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                End If
                If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                End If
                If Not Me.LoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                End If
                If Not Me.EnableCardType.Equals(.EnableCardType) Then
                    Return False
                End If
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If
            End With
            ' All fifteen members matched.
            Return True
        End Function

        ''' <summary>
        ''' HDD機能をサポートするかどうかを取得します。
        ''' </summary>
        ''' <returns>サポートの有無</returns>
        Public Function IsSupportHddFunction() As Boolean
            ' Returns True when the HDD object reports it is installed. In that case the SSD
            ' member is not read at all.
            If myHdd.IsInstalled Then
                '内蔵HDDあり
                Return True
            Else
                ' Without an installed HDD, only the SSD type Ssd1G counts as support. Example:
                ' HDD not installed and SSD type Ssd1G gives True, while any other SSD type falls
                ' through to False.
                If mySsd.GetSsdType = Parameter.CSsd.SsdTypeEnum.Ssd1G Then
                    Return True
                End If
            End If

            ' Reached when no HDD is installed and the SSD type is not Ssd1G.
            Return False
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Sensor要素を定義したクラス
    ''' </summary>
    Public Class CSensor
#Region "定数定義"
        ''' <summary>
        ''' ColorSpaceのカラー定数
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' ColorSpace
        ''' </summary>
        Private myColorSpace As String = COLORSPACE_COLOR
        ''' <summary>
        ''' Starts as "FullColor", so a newly constructed sensor reports IsColor as True until
        ''' another value is assigned. This class has no XmlType attribute, so the serializer uses
        ''' the default type name and namespace for it.
        ''' </summary>
        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal Value As String)
                myColorSpace = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' The only field already got its default from its initializer, so no work is left for
            ' the body.
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCSensorクラス</returns>
        Public Function Copy() As CSensor
            ' The new instance already holds "FullColor". The next line replaces it with the
            ' source's value, which may differ.
            Dim tmp As CSensor = New CSensor
            tmp.ColorSpace = Me.ColorSpace
            Return tmp
        End Function

        ''' <summary>
        ''' 他のCSensorクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCSensorクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
            ' objInfo must not be Nothing, and this instance's ColorSpace must not be Nothing
            ' either, or String.Equals cannot be called. The comparison is ordinal and
            ' case-sensitive.
            If Not Me.ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' スキャナがカラーか
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' Reads the field directly. Nothing is treated as not colour rather than raising
                ' an error.
                If Me.myColorSpace Is Nothing Then
                    Return False
                End If
                ' An empty string is also treated as not colour.
                If "".Equals(Me.myColorSpace) Then
                    Return False
                End If

                ' Only the exact text "FullColor" gives True. Example: "fullcolor" returns False
                ' because String.Equals is case-sensitive. Being a read-only property, IsColor is
                ' skipped by XmlSerializer and never written to XML.
                If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class

End Namespace
