' Carries a device's general identification and regional settings as an XML-serializable object in
' the DataObjectV63.Device.AdminSetting.DetailInfo namespace. Fifteen members are plain strings
' initialized to empty, and four are nested objects created by their field initializers, so a new
' instance holds no Nothing until a setter stores one. The public constants give named string
' values for the market area, Fls, fax market area and external interface properties, but no
' setter checks against them. Copy and Equals visit all nineteen members in the same order,
' copying strings directly and delegating nested members to their own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' DeviceGeneralInfo要素を定義したクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminSetting.DetailInfo")> _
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
        ''' This and every other string property here return the stored value unchanged, and the
        ''' setter accepts any text, including Nothing.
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
        ''' Only one named value, ExternalIfMode_MODE1 ("Mode1"), is defined. The empty default is
        ''' not among the constants, so a new instance holds no mode until one is assigned.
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
        ''' The field initializer creates this object, so a new instance exposes a usable
        ''' GeneralContact, which Copy and Equals depend on.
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
        ''' XmlElement renames the serialized element to UserContact, while the property and field
        ''' keep the name UserContanct. XML must use UserContact, and code must use UserContanct.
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
        ''' CCommonTime is referenced by its namespace-qualified name because this file imports only
        ''' System.Xml.Serialization.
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
        ''' GreekEnable and HebrewEnable are plain strings with no boolean wrapper or constants
        ''' here, so Equals compares their exact text.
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
        ''' The MarketArea_ constants give "Japan", "NorthAmerica" and "Europe". The setter does not
        ''' validate, and Equals is case-sensitive, so "japan" does not equal "Japan".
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
        ''' MarketArea2 shares the first three values of MarketArea and adds Others1 through
        ''' Others5. The two properties are stored and compared independently, and nothing here
        ''' keeps them consistent.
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
        ''' Holds one of the two-letter FaxMarketArea_ codes such as "JP" or "US". No code here ties
        ''' it to MarketArea or MarketArea2.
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
        ''' Fls_Fls1 through Fls_Fls6 name six values. As with the other string settings, the setter
        ''' accepts any text.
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
        ''' No constants are defined for Type8K or Type16K, and both default to an empty string.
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
        ''' The field initializer creates this collection, and Copy and Equals delegate to the
        ''' collection's own methods.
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
        ''' DeviceID is the last member both copied and compared.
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
            ' The body does nothing because every member already has its value from the field
            ' initializers, which run before the constructor body. Without those initializers the
            ' strings would be Nothing and the nested objects unset.
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCDeviceGeneralInfoクラス</returns>
        Public Function Copy() As CDeviceGeneralInfo
            ' The new instance already holds fresh nested objects from its initializers. The
            ' assignments below replace them, and Me is left unchanged.
            Dim tmp As CDeviceGeneralInfo = New CDeviceGeneralInfo

            With tmp
                ' Strings are immutable, so assigning the reference gives the copy values that
                ' later assignments on either object cannot affect.
                .Company = Me.Company
                .Oem = Me.Oem
                .ProductName = Me.ProductName
                .ProductID = Me.ProductID
                .SerialNumber = Me.SerialNumber
                .ExternalIfMode = Me.ExternalIfMode
                ' Nested members are copied through their own Copy, so how deep the copy goes for
                ' contacts, time and versions depends on those classes.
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
            ' objInfo must not be Nothing. Members are compared in declaration order, and the
            ' first difference returns False. Example: two objects differing only in FaxMarketArea
            ' ("JP" vs "jp") pass the first thirteen checks and return False at the fourteenth, so
            ' Fls, Type8K, Type16K, VersionList and DeviceID are never compared.
            With objInfo
                ' String.Equals is called on this instance's value. A Nothing Company here throws,
                ' while a Nothing Company in objInfo only yields False.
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
                ' The rules for this comparison come from CGeneralContact.Equals.
                If Not Me.GeneralContact.Equals(.GeneralContact) Then
                    Return False
                End If
                If Not Me.UserContanct.Equals(.UserContanct) Then
                    Return False
                End If
                ' Time equality is decided by CCommonTime.Equals.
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
                ' The collection comparison is left to CVersionCollection.Equals.
                If Not Me.VersionList.Equals(.VersionList) Then
                    Return False
                End If
                If Not Me.DeviceID.Equals(.DeviceID) Then
                    Return False
                End If
            End With
            ' Reached only when all nineteen checks passed.
            Return True
        End Function
#End Region

    End Class

End Namespace
