' Defines three XML-serializable data objects: the device's general information record, its
' contact details, and its installed-option record. CDeviceGeneralInfo carries identity strings,
' region codes and nested objects (contact, user contact, time, version list). CGeneralContact
' holds contact text, and CLoadingOption holds hardware option objects and device strings. In each
' class, Copy builds a new instance, assigns strings directly and takes nested objects through
' their own Copy. Equals checks the same members in the same order and returns False at the first
' mismatch. CLoadingOption also decides whether the device counts as having HDD storage.
Namespace AdminSetting.DetailInfo

    '========================================================
    '  クラス名   : CDeviceGeneralInfo
    '  概要       : 装置一般情報クラス
    '========================================================
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo")> Public Class CDeviceGeneralInfo
        ''' <summary>
        ''' These are the value set for MarketArea, but the property is a free string and its setter
        ''' does not check against them. The MarketArea2 set reuses the same three texts and adds
        ''' Others1 to Others5, so "Japan" is valid text for both properties.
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

        '========================================================
        'BHC-118157[UM-UM][AE連携][mc]装置情報画面連携対応
        '2019年11月20日
        Public Const Fls_Fls1 As String = "Fls1"

        Public Const Fls_Fls2 As String = "Fls2"

        Public Const Fls_Fls3 As String = "Fls3"

        Public Const Fls_Fls4 As String = "Fls4"

        Public Const Fls_Fls5 As String = "Fls5"

        Public Const Fls_Fls6 As String = "Fls6"
        '========================================================

        Public Const FaxMarketArea_JP As String = "JP"

        ''' <summary>
        ''' These are two-letter codes for FaxMarketArea. Like the other value sets they are plain
        ''' strings, and nothing in the class restricts the property to them.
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

        Public Const FaxMarketArea_OT As String = "OT"

        Public Const FaxMarketArea_VN As String = "VN"

        Public Const FaxMarketArea_PH As String = "PH"

        Public Const FaxMarketArea_RU As String = "RU"

		'========================================================
		'外部連携通信対応
		'2016年09月02日
		Public Const ExternalIfMode_MODE1 As String = "Mode1"
		'========================================================


		'SolrovikSコンポーネントバージョン
		''' <summary>SolrovikSコンポーネントバージョン</summary>
		''' <remarks>
		''' 機能連携用追加データ/ 2017年03月29日
		''' </remarks>
		Public Const KernelVersion_SolrovikS As String = "Ver_4_2_8"
		'========================================================

		'========================================================
        '  プロパティ
        '========================================================
#Region "プロパティ"
        ''' <summary>
        ''' Every string field starts as "" rather than Nothing because Equals calls .Equals on this
        ''' side's value with no null check. A Nothing here, for instance assigned through a setter,
        ''' throws NullReferenceException. A Nothing on the other side simply gives False.
        ''' </summary>
        Private myCompany As String = ""

        Public Property Company() As String
            Get
                Return myCompany
            End Get
            Set(ByVal Value As String)
                myCompany = Value
            End Set
        End Property
        Private myOem As String = ""

        Public Property Oem() As String
            Get
                Return myOem
            End Get
            Set(ByVal Value As String)
                myOem = Value
            End Set
        End Property
        Private myProductName As String = ""

        Public Property ProductName() As String
            Get
                Return myProductName
            End Get
            Set(ByVal Value As String)
                myProductName = Value
            End Set
        End Property
        Private myProductID As String = ""

        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property
        Private mySerialNumber As String = ""

        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

		'========================================================
		'外部連携通信対応
		'2016年09月02日
		Private myExternalIfMode As String = ""

		''' <summary>
		''' ExternalIfMode is copied and compared like the identity strings. An empty value and
		''' "Mode1" are different states to Equals, and the setter does not check the value against
		''' the ExternalIfMode_MODE1 constant.
		''' </summary>
		Public Property ExternalIfMode() As String
			Get
				Return myExternalIfMode
			End Get
			Set(ByVal Value As String)
				myExternalIfMode = Value
			End Set
		End Property
		'========================================================

		Private myGeneralContact As CGeneralContact = New CGeneralContact()

        ''' <summary>
        ''' Nested objects are created in the field initializers, so Copy and Equals can reach into
        ''' them on a new instance. Replacing one with Nothing through its setter makes both methods
        ''' throw.
        ''' </summary>
        Public Property GeneralContact() As CGeneralContact
            Get
                Return myGeneralContact
            End Get
            Set(ByVal value As CGeneralContact)
                myGeneralContact = value
            End Set
        End Property

		Private myUserContanct As New CUserContanct

		''' <summary>
		''' This attribute serializes the property under the element name UserContact, so the
		''' property's spelling never reaches the XML. Renaming the property leaves the XML
		''' unchanged as long as this attribute stays.
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="UserContact")>
		Public Property UserContanct() As CUserContanct
			Get
				Return Me.myUserContanct
			End Get
			Set(ByVal value As CUserContanct)
				Me.myUserContanct = value
			End Set

		End Property

		Private myTime As New Common.CCommonTime

		''' <summary>
		''' Time is only ever handled through its own Copy and Equals here, so what counts as a
		''' copied or equal time is decided by Common.CCommonTime.
		''' </summary>
		Public Property Time() As Common.CCommonTime
			Get
				Return myTime
			End Get
			Set(ByVal value As Common.CCommonTime)
				myTime = value
			End Set
		End Property

		Private myGreekEnable As String = ""

        ''' <summary>
        ''' This value is held as text, not Boolean, so the serialized value is whatever string was
        ''' set. Equals compares it case-sensitively, so "True" and "true" count as different.
        ''' </summary>
        Public Property GreekEnable() As String
            Get
                Return Me.myGreekEnable
            End Get
            Set(ByVal value As String)
                Me.myGreekEnable = value
            End Set
        End Property

        Private myHebrewEnable As String = ""

        Public Property HebrewEnable() As String
            Get
                Return Me.myHebrewEnable
            End Get
            Set(ByVal value As String)
                Me.myHebrewEnable = value
            End Set
        End Property

        Private myMarketArea As String = ""

        Public Property MarketArea() As String
            Get
                Return Me.myMarketArea
            End Get
            Set(ByVal value As String)
                Me.myMarketArea = value
            End Set
        End Property

        Private myMarketArea2 As String = ""

        Public Property MarketArea2() As String
            Get
                Return Me.myMarketArea2
            End Get
            Set(ByVal value As String)
                Me.myMarketArea2 = value
            End Set
        End Property

        ''' <summary>
        ''' FaxMarketArea is kept apart from MarketArea and MarketArea2. All three are copied and
        ''' compared independently, and the class keeps no consistency between them.
        ''' </summary>
        Private myFaxMarketArea As String = ""

        Public Property FaxMarketArea() As String
            Get
                Return Me.myFaxMarketArea
            End Get
            Set(ByVal value As String)
                Me.myFaxMarketArea = value
            End Set
        End Property

        '========================================================
        '不具合 #3325
        '2012年4月17日
        Private myFls As String = ""

        ''' <summary>
        ''' Fls1 to Fls6 above are candidate values, but nothing in this class restricts Fls to
        ''' them. Equals compares it as exact text, so "fls1" and "Fls1" differ.
        ''' </summary>
        Public Property Fls() As String
            Get
                Return Me.myFls
            End Get
            Set(ByVal value As String)
                Me.myFls = value
            End Set
        End Property


        Private myType8K As String = ""

        ''' <summary>
        ''' Type8K and Type16K are plain strings copied and compared like the identity fields;
        ''' nothing here ties one to the other.
        ''' </summary>
        Public Property Type8K() As String
            Get
                Return Me.myType8K
            End Get
            Set(ByVal value As String)
                Me.myType8K = value
            End Set
        End Property

        Private myType16K As String = ""

        Public Property Type16K() As String
            Get
                Return Me.myType16K
            End Get
            Set(ByVal value As String)
                Me.myType16K = value
            End Set
        End Property

		Private myVersionList As New CVersionCollection

		''' <summary>
		''' VersionList is copied through CVersionCollection.Copy and compared through its Equals,
		''' never by reference assignment.
		''' </summary>
		Public Property VersionList() As CVersionCollection
			Get
				Return Me.myVersionList
			End Get
			Set(ByVal value As CVersionCollection)
				Me.myVersionList = value
			End Set
		End Property


		Private myDeviceID As String = ""

        Public Property DeviceID() As String
            Get
                Return Me.myDeviceID
            End Get
            Set(ByVal value As String)
                Me.myDeviceID = value
            End Set
        End Property

		'========================================================
		'機能連携用追加データ/ 2017年03月29日
		Private myKernelVersion As String = ""

		''' <summary>SolrovikSコンポーネントバージョン</summary>
		Public Property KernelVersion() As String
			Get
				' The component version constant declared at the top of the class is not applied
				' as a default. A new instance has an empty KernelVersion until a value is set.
				Return myKernelVersion
			End Get
			Set(ByVal value As String)
				myKernelVersion = value
			End Set
		End Property
		'========================================================

#End Region


#Region "コンストラクタ＆デストラクタ"
		'========================================================
		'  Sub:         New
		'  Description: 装置一般情報クラスコンストラクタ
		'  Parameter:   
		'  Return:      None
		'  Note:        
		'========================================================
		Public Sub New()
        End Sub
#End Region


#Region "メソッド"
        '========================================================
        '  Function:    Copy
        '  Description: 自身のコピーを生成する
        '  Parameter:   
        '  Return:      
        '  Note:        
        '========================================================
        Public Function Copy() As CDeviceGeneralInfo
            '常盤にMemberwiseがコピーできないので、初期化時にコピー処理を記述する

            Dim objInfo As New CDeviceGeneralInfo
            ' Strings are assigned directly because .NET strings are immutable, so no later
            ' assignment on one object reaches the other. The order of assignments has no effect,
            ' since each setter only stores its value.
            objInfo.Company = Company
            objInfo.Oem = Oem
            objInfo.ProductName = ProductName
            objInfo.ProductID = ProductID
            objInfo.SerialNumber = SerialNumber

			'========================================================
			'外部連携通信対応
			'2016年09月02日
			objInfo.ExternalIfMode = ExternalIfMode
			'========================================================

			objInfo.GeneralContact = GeneralContact.Copy
            ' Nested objects go through their own Copy instead of reference assignment. A member
            ' added to this class must be added here too, or the clone keeps its initializer
            ' default.
            objInfo.UserContanct = UserContanct.Copy
            objInfo.Time = Time.Copy
            objInfo.GreekEnable = GreekEnable
            objInfo.HebrewEnable = HebrewEnable
            objInfo.MarketArea = MarketArea
            objInfo.MarketArea2 = MarketArea2
            objInfo.FaxMarketArea = FaxMarketArea
            objInfo.Fls = Fls
            objInfo.Type8K = Type8K
            objInfo.Type16K = Type16K
            objInfo.VersionList = VersionList.Copy
            objInfo.DeviceID = DeviceID

			'========================================================
			'機能連携用追加データ/ 2017年03月29日
			objInfo.KernelVersion = KernelVersion
			'========================================================

			Return objInfo
        End Function

        '========================================================
        '  Function:    Equals
        '  Description: 相手と内容が等しいかチェックする
        '  Parameter:   objInfo As CDeviceGeneralInfo 相手先の装置一般情報
        '  Return:      True：等しい False：異なる
        '  Note:        
        '========================================================
        Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean

            ' Checks run in the same order as Copy assigns members and stop at the first mismatch.
            ' String.Equals is ordinal and case-sensitive, so MarketArea "Japan" against "JAPAN"
            ' returns False. A Nothing argument throws at the first member access. This overloads
            ' rather than overrides Object.Equals, so calls made through an Object reference do
            ' not reach it.
            With objInfo
                If Me.Company.Equals(.Company) = False Then
                    Return False
                End If

                If Me.Oem.Equals(.Oem) = False Then
                    Return False
                End If

                If Me.ProductName.Equals(.ProductName) = False Then
                    Return False
                End If

                If Me.ProductID.Equals(.ProductID) = False Then
                    Return False
                End If

                If Me.SerialNumber.Equals(.SerialNumber) = False Then
                    Return False
                End If

				'========================================================
				'外部連携通信対応
				'2016年09月02日
				If Me.ExternalIfMode.Equals(.ExternalIfMode) = False Then
					Return False
				End If
				'========================================================

				If Me.GeneralContact.Equals(.GeneralContact) = False Then
                    Return False
                End If

				' UserContanct, Time and VersionList are compared through their own Equals, so
				' equality for them is defined by those classes.
				If Me.UserContanct.Equals(.UserContanct) = False Then
					Return False
				End If

				If Me.Time.Equals(.Time) = False Then
                    Return False
                End If

                If Me.GreekEnable.Equals(.GreekEnable) = False Then
                    Return False
                End If

                If Me.HebrewEnable.Equals(.HebrewEnable) = False Then
                    Return False
                End If

                If Me.MarketArea.Equals(.MarketArea) = False Then
                    Return False
                End If

                If Me.MarketArea2.Equals(.MarketArea2) = False Then
                    Return False
                End If

                If Me.FaxMarketArea.Equals(.FaxMarketArea) = False Then
                    Return False
                End If

                If Me.Fls.Equals(.Fls) = False Then
                    Return False
                End If

                If Me.Type8K.Equals(.Type8K) = False Then
                    Return False
                End If

                If Me.Type16K.Equals(.Type16K) = False Then
                    Return False
                End If

				If Me.VersionList.Equals(.VersionList) = False Then
					Return False
				End If

				If Me.DeviceID.Equals(.DeviceID) = False Then
                    Return False
                End If

				'========================================================
				'機能連携用追加データ/ 2017年03月29日
				If Me.KernelVersion.Equals(.KernelVersion) = False Then
					Return False
				End If
				'========================================================
			End With

            ' This line is reached only when every listed member compared equal. A member added to
            ' the class but not checked above will not affect the result.
            Return True
        End Function

#End Region

    End Class

	'========================================================
	'  クラス名   : CGeneralContact
	'  概要       : 装置一般情報連絡先クラス
	'========================================================
	<System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> Public Class CGeneralContact

		'========================================================
		'  プロパティ
		'========================================================
#Region "プロパティ"
		''' <summary>
		''' The class is serialized with type name GeneralContact and, unlike CDeviceGeneralInfo, no
		''' XML namespace is given. All ten fields start empty for the same reason as the device
		''' fields: Equals dereferences this side's value directly.
		''' </summary>
		Private mySiteName As String = ""

		Public Property SiteName() As String
			Get
				Return Me.mySiteName
			End Get
			Set(ByVal value As String)
				Me.mySiteName = value
			End Set
		End Property

		Private myInfo As String = ""

		Public Property Info() As String
			Get
				Return Me.myInfo
			End Get
			Set(ByVal value As String)
				Me.myInfo = value
			End Set
		End Property

		Private myProductHelpUrl As String = ""

		Public Property ProductHelpUrl() As String
			Get
				Return Me.myProductHelpUrl
			End Get
			Set(ByVal value As String)
				Me.myProductHelpUrl = value
			End Set
		End Property

		Private myCorpUrl As String = ""

		Public Property CorpUrl() As String
			Get
				Return Me.myCorpUrl
			End Get
			Set(ByVal value As String)
				Me.myCorpUrl = value
			End Set
		End Property

		Private mySupplyInfo As String = ""

		Public Property SupplyInfo() As String
			Get
				Return Me.mySupplyInfo
			End Get
			Set(ByVal value As String)
				Me.mySupplyInfo = value
			End Set
		End Property

		Private myPhoneNumber As String = ""

		Public Property PhoneNumber() As String
			Get
				Return Me.myPhoneNumber
			End Get
			Set(ByVal value As String)
				Me.myPhoneNumber = value
			End Set
		End Property

		Private myEmailAddress As String = ""

		Public Property EmailAddress() As String
			Get
				Return Me.myEmailAddress
			End Get
			Set(ByVal value As String)
				Me.myEmailAddress = value
			End Set
		End Property

		Private myUtilityLink As String = ""

		Public Property UtilityLink() As String
			Get
				Return Me.myUtilityLink
			End Get
			Set(ByVal value As String)
				Me.myUtilityLink = value
			End Set
		End Property

		Private myOnlineHelpUrl As String = ""

		Public Property OnlineHelpUrl() As String
			Get
				Return Me.myOnlineHelpUrl
			End Get
			Set(ByVal value As String)
				Me.myOnlineHelpUrl = value
			End Set
		End Property

		Private myDriverUrl As String = ""

		'2010/07/07
		Public Property DriverUrl() As String
			Get
				Return Me.myDriverUrl
			End Get
			Set(ByVal value As String)
				Me.myDriverUrl = value
			End Set
		End Property

#End Region


#Region "メソッド"
		'========================================================
		'  Function:    Copy
		'  Description: 自身のコピーを生成する
		'  Parameter:   
		'  Return:      
		'  Note:        
		'========================================================
		Public Function Copy() As CGeneralContact

			'常盤にMemberwiseがコピーできないので、初期化時にコピー処理を記述する

			Dim objInfo As New CGeneralContact
			' The class has only string members, so each one is assigned directly, and the clone
			' holds a separate object with the same texts.
			objInfo.SiteName = SiteName
			objInfo.Info = Info
			objInfo.ProductHelpUrl = ProductHelpUrl
			objInfo.CorpUrl = CorpUrl
			objInfo.SupplyInfo = SupplyInfo
			objInfo.PhoneNumber = PhoneNumber
			objInfo.EmailAddress = EmailAddress
			objInfo.UtilityLink = UtilityLink
			objInfo.OnlineHelpUrl = OnlineHelpUrl

			'2010/07/07
			objInfo.DriverUrl = DriverUrl

			Return objInfo

		End Function

        '========================================================
        '  Function:    Equals
        '  Description: 相手と内容が等しいかチェックする
        '  Parameter:   objInfo As CGeneralContact 相手先の装置一般情報連絡先
        '  Return:      True：等しい False：異なる
        '  Note:        
        '========================================================
        Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean

            ' Compares all ten fields ordinally in declaration order. The first difference returns
            ' False, for example SiteName "Main" against "main", or a value against the same value
            ' with a trailing space.
            With objInfo
                If Me.SiteName.Equals(.SiteName) = False Then
                    Return False
                End If

				If Me.Info.Equals(.Info) = False Then
					Return False
				End If

                If Me.ProductHelpUrl.Equals(.ProductHelpUrl) = False Then
                    Return False
                End If

                If Me.CorpUrl.Equals(.CorpUrl) = False Then
                    Return False
                End If

                If Me.SupplyInfo.Equals(.SupplyInfo) = False Then
                    Return False
                End If

                If Me.PhoneNumber.Equals(.PhoneNumber) = False Then
                    Return False
                End If

                If Me.EmailAddress.Equals(.EmailAddress) = False Then
                    Return False
                End If

                If Me.UtilityLink.Equals(.UtilityLink) = False Then
                    Return False
                End If

                If Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then
                    Return False
                End If

                '2010/07/07
                If Me.DriverUrl.Equals(.DriverUrl) = False Then
                    Return False
                End If


            End With

            Return True
        End Function

#End Region

    End Class

	'========================================================
	'  クラス名   : CLoadingOption
	'  概要       : オプションクラス
	'========================================================
	<System.Xml.Serialization.XmlType(TypeName:="Option")> Public Class CLoadingOption
		' 装着状態
		Public Const Com_On As String = "On"
		''' <summary>
		''' These are On/Off texts for attachment state. The option string properties in this class
		''' are not limited to them, and Equals treats "On" and "on" as different.
		''' </summary>
		Public Const Com_Off As String = "Off"

		'========================================================
		'  プロパティ
		'========================================================
#Region "プロパティ"
		' HDD
		Private myHdd As New DetailInfo.Parameter.CHdd
		''' <summary>
		''' Hardware option members are parameter objects created eagerly, each copied and compared
		''' through its own Copy and Equals. IsSupportHddFunction reads the Hdd and Ssd fields
		''' directly, so setting either to Nothing makes that method throw.
		''' </summary>
		Public Property Hdd() As DetailInfo.Parameter.CHdd
			Get
				Return myHdd
			End Get
			Set(ByVal value As DetailInfo.Parameter.CHdd)
				myHdd = value
			End Set
		End Property

		' SSD
		Private mySsd As New DetailInfo.Parameter.CSsd
		Public Property Ssd() As DetailInfo.Parameter.CSsd
			Get
				Return mySsd
			End Get
			Set(ByVal value As DetailInfo.Parameter.CSsd)
				mySsd = value
			End Set
		End Property

		' Memory
		Private myMemory As New DetailInfo.Parameter.CMemory
		Public Property Memory() As DetailInfo.Parameter.CMemory
			Get
				Return myMemory
			End Get
			Set(ByVal value As DetailInfo.Parameter.CMemory)
				myMemory = value
			End Set
		End Property

		' Duplex
		Private myDuplex As New DetailInfo.Parameter.CDuplex
		Public Property Duplex() As DetailInfo.Parameter.CDuplex
			Get
				Return myDuplex
			End Get
			Set(ByVal value As DetailInfo.Parameter.CDuplex)
				myDuplex = value
			End Set
		End Property

		' Adf
		Private myAdf As New DetailInfo.Parameter.CAdf
		Public Property Adf() As DetailInfo.Parameter.CAdf
			Get
				Return myAdf
			End Get
			Set(ByVal value As DetailInfo.Parameter.CAdf)
				myAdf = value
			End Set
		End Property

		' 原稿差込口
		Private myInputUnit As New DetailInfo.Parameter.CInputUnit
		''' <summary>
		''' The attributes make Input and Output the serialized element names for InputUnit and
		''' OutputUnit; the property names do not appear in the XML.
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="Input")>
		Public Property InputUnit() As DetailInfo.Parameter.CInputUnit
			Get
				Return myInputUnit
			End Get
			Set(ByVal value As DetailInfo.Parameter.CInputUnit)
				myInputUnit = value
			End Set
		End Property

		' 排出ユニット
		Private myOutputUnit As New DetailInfo.Parameter.COutputUnit
		<System.Xml.Serialization.XmlElement(ElementName:="Output")>
		Public Property OutputUnit() As DetailInfo.Parameter.COutputUnit
			Get
				Return myOutputUnit
			End Get
			Set(ByVal value As DetailInfo.Parameter.COutputUnit)
				myOutputUnit = value
			End Set
		End Property

		' マイクロ SD カードリーダ ユニット
		Private myKmrds As String = ""
		''' <summary>
		''' The device strings from here on are copied by plain assignment and compared ordinally,
		''' unlike the object members above. Each starts as "" so Equals can call into it without a
		''' null check.
		''' </summary>
		Public Property Kmrds() As String
			Get
				Return myKmrds
			End Get
			Set(ByVal value As String)
				myKmrds = value
			End Set
		End Property

		' Extarnal Track Management Device
		Private myExternalTrackManagementDevice As String = ""
		Public Property ExternalTrackManagementDevice() As String
			Get
				Return myExternalTrackManagementDevice
			End Get
			Set(ByVal value As String)
				myExternalTrackManagementDevice = value
			End Set
		End Property

		' Key Counter
		Private myKeyCounter As String = ""
		Public Property KeyCounter() As String
			Get
				Return myKeyCounter
			End Get
			Set(ByVal value As String)
				myKeyCounter = value
			End Set
		End Property

		' Card Authentication Device
		Private myCardAuthenticationDevice As String = ""
		Public Property CardAuthenticationDevice() As String
			Get
				Return myCardAuthenticationDevice
			End Get
			Set(ByVal value As String)
				myCardAuthenticationDevice = value
			End Set
		End Property

		' #10646 Biometric Authentication
		Private myBiometricAuthenticationDevice As String = ""
		Public Property BiometricAuthenticationDevice() As String
			Get
				Return myBiometricAuthenticationDevice
			End Get
			Set(ByVal value As String)
				myBiometricAuthenticationDevice = value
			End Set
		End Property

		' Loadable Device
		Private myLoadableDevice As String = ""
		Public Property LoadableDevice() As String
			Get
				Return myLoadableDevice
			End Get
			Set(ByVal value As String)
				myLoadableDevice = value
			End Set
		End Property

		'========================================================
		'カードタイプ対応
		'2016年09月14日
		' EnableCardType
		Private myEnableCardType As New DetailInfo.Parameter.CEnableCardType
		''' <summary>
		''' EnableCardType is an object member copied through its own Copy. The element name matches
		''' the property name, so the attribute pins the name rather than changing it.
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")>
		Public Property EnableCardType() As DetailInfo.Parameter.CEnableCardType
			Get
				Return myEnableCardType
			End Get
			Set(ByVal value As DetailInfo.Parameter.CEnableCardType)
				myEnableCardType = value
			End Set
		End Property
		'========================================================

		'========================================================
		'生体認証対応
		'2017年08月
        ' #14903 Biometric Authentication Device Type
        ' UNSELECTED_invalid と設定されていた値を Disabled に変更する
        Private myBiometricAuthDeviceType As String = ""
		''' <summary>
		''' BiometricAuthDeviceType is a plain string, and the setter stores whatever it is given.
		''' The value replacement described above is not performed anywhere in this class.
		''' </summary>
		Public Property BiometricAuthDeviceType() As String
			Get
				Return myBiometricAuthDeviceType
			End Get
			Set(ByVal value As String)
				myBiometricAuthDeviceType = value
			End Set
		End Property
		' 生体認証対応
		'========================================================

#End Region


		'========================================================
		'  Sub:         New
		'  Description: オプションクラスコンストラクタ
		'  Parameter:   
		'  Return:      None
		'  Note:        
		'========================================================
		Public Sub New()
		End Sub

		'========================================================
		'  Function:    Copy
		'  Description: 自身のコピーを生成する
		'  Parameter:   
		'  Return:      
		'  Note:        
		'========================================================
		Public Function Copy() As CLoadingOption
			'Memberwiseがコピーできないので、初期化時にコピー処理を記述する
			Dim objInfo As New CLoadingOption
			' Object members are taken through their own Copy first, then strings by direct
			' assignment. Order does not matter, since each setter only stores its value.
			objInfo.Hdd = Me.Hdd.Copy
			objInfo.Ssd = Me.Ssd.Copy
			objInfo.Memory = Me.Memory.Copy
			objInfo.Duplex = Me.Duplex.Copy
			objInfo.Adf = Me.Adf.Copy
			objInfo.InputUnit = Me.InputUnit.Copy
			objInfo.OutputUnit = Me.OutputUnit.Copy
			objInfo.Kmrds = Me.Kmrds
			objInfo.ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
			objInfo.KeyCounter = Me.KeyCounter
			objInfo.CardAuthenticationDevice = Me.CardAuthenticationDevice
			objInfo.BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
			objInfo.LoadableDevice = Me.LoadableDevice

			'========================================================
			'カードタイプ対応
			'2016年09月14日
			objInfo.EnableCardType = Me.EnableCardType.Copy
			'========================================================

			'========================================================
			'生体認証対応
			'2017年08月
			objInfo.BiometricAuthDeviceType = Me.BiometricAuthDeviceType
			' 生体認証対応
			'========================================================

			Return objInfo
		End Function

		'========================================================
		'  Function:    Equals
		'  Description: 相手と内容が等しいかチェックする
		'  Parameter:   objInfo As CLoadingOption 相手先のオプション
		'  Return:      True：等しい False：異なる
		'  Note:        
		'========================================================
		Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
			' Checks run in the same order as Copy and return False at the first difference. Hdd
			' and Ssd are compared whole through their Equals, so two options with the same
			' IsSupportHddFunction result can still be unequal.
			With objInfo
				If Me.Hdd.Equals(.Hdd) = False Then
					Return False
				End If

				If Me.Ssd.Equals(.Ssd) = False Then
					Return False
				End If

				If Me.Memory.Equals(.Memory) = False Then
					Return False
				End If

				If Me.Duplex.Equals(.Duplex) = False Then
					Return False
				End If

				If Me.Adf.Equals(.Adf) = False Then
					Return False
				End If

				If Me.InputUnit.Equals(.InputUnit) = False Then
					Return False
				End If

				If Me.OutputUnit.Equals(.OutputUnit) = False Then
					Return False
				End If

				If Me.Kmrds.Equals(.Kmrds) = False Then
					Return False
				End If

				If Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then
					Return False
				End If

				If Me.KeyCounter.Equals(.KeyCounter) = False Then
					Return False
				End If

				If Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then
					Return False
				End If

				If Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then
					Return False
				End If

				If Me.LoadableDevice.Equals(.LoadableDevice) = False Then
					Return False
				End If
				'========================================================
				'カードタイプ対応
				'2016年09月14日
				If Me.EnableCardType.Equals(.EnableCardType) = False Then
					Return False
				End If
				'========================================================

				'========================================================
				'生体認証対応
				'2017年08月
				If Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
					Return False
				End If
				' 生体認証対応
			End With

            '========================================================

            Return True
        End Function

		'========================================================
		'  Function:    IsSupportHddFunction
        '  Description: Hddが装着されているとみなすか判定する
        '               HDDが装着されている、又はSSD（1GB以上）が装着されている場合、装着されているとみなす
        '               KMPS-2129　Hdd,SSD非依存型機種要件追加に伴う改修
		'  Parameter:   なし
		'  Return:      Bool値
        '  Note:        → Boolean値を返すため Boolean True:装着されている判定 False：装着されていない判定
        '  History:     2022/02/21 新規
        '========================================================
#Region "IsSupportHddFunction"
        Public Function IsSupportHddFunction() As Boolean

            ' HDD is checked first, so GetSsdType runs only when IsInstalled is False. Only the
            ' Ssd1G member of SsdTypeEnum counts, and any other SSD type returns False. Example:
            ' no HDD with SSD type Ssd1G gives True, and an installed HDD gives True whatever the
            ' SSD reports.
            If Me.myHdd.IsInstalled Then
                Return True
            ElseIf Me.mySsd.GetSsdType() = Parameter.CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If
            ' This line is reached when no HDD is installed and the SSD type is anything other
            ' than Ssd1G.
            Return False
        End Function
#End Region

	End Class
End Namespace
