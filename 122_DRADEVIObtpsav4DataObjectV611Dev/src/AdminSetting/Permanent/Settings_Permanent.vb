' Holds the device's permanent administrator settings for the operation panel and the paper feed
' trays as plain data objects with deep-copy and value-comparison methods. CPanel mixes string
' settings with nested setting objects from the imported Parameter namespace. Each nested object
' is created at field initialisation, so a new instance holds no Nothing members. Copy builds a
' fresh instance by calling each nested object's own Copy and assigning strings directly. Equals
' walks the same 22 properties and stops at the first difference. CPaperFeedTray follows the same
' pattern around a single tray setting collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

	''' <summary>
	''' パネルインスタンスクラス
	''' </summary>
	Public Class CPanel

		''' <summary>
		''' The constructor does nothing; all defaults come from the field initialisers, where
		''' nested objects start as new instances and string settings start as "" or COMMON_OFF.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' オートリセット設定
		''' </summary>
		Private mySystemAutoReset As New CSystemAutoReset
		''' <summary>
		''' Getters and setters have no validation. Assigning Nothing to any nested property makes
		''' both Copy and Equals throw a NullReferenceException when they reach it.
		''' </summary>
		Public Property SystemAutoReset() As CSystemAutoReset
			Get
				Return mySystemAutoReset
			End Get
			Set(value As CSystemAutoReset)
				mySystemAutoReset = value
			End Set
		End Property

		''' <summary>
		''' オートクリア
		''' </summary>
		Private myAutoReset As New CAutoReset
		Public Property AutoReset() As CAutoReset
			Get
				Return myAutoReset
			End Get
			Set(value As CAutoReset)
				myAutoReset = value
			End Set
		End Property

		''' <summary>
		''' ADFリセット設定
		''' </summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>
		''' COMMON_ON and COMMON_OFF are the text values for On/Off settings, but no setter checks
		''' against them, so any string, including a different casing, is stored as given.
		''' </summary>
		Public Const COMMON_OFF As String = "Off"
		''' <summary>
		''' AdfReset starts as an empty string, not COMMON_OFF. A new panel therefore compares
		''' unequal to one whose AdfReset was set to "Off", because "".Equals("Off") is False.
		''' </summary>
		Private myAdfReset As String = ""
		Public Property AdfReset() As String
			Get
				Return myAdfReset
			End Get
			Set(value As String)
				myAdfReset = value
			End Set
		End Property

		''' <summary>
		''' 次ジョブリセット設定
		''' </summary>
		Private myNextJobReset As New CNextJobReset
		Public Property NextJobReset() As CNextJobReset
			Get
				Return myNextJobReset
			End Get
			Set(value As CNextJobReset)
				myNextJobReset = value
			End Set
		End Property

		''' <summary>
		''' User操作でパネルタスク解放（Web pageからの場合のみ）設定
		''' </summary>
		Private myAutoClearByUser As String = ""
		''' <summary>
		''' Like AdfReset, this starts as an empty string rather than an On/Off value.
		''' </summary>
		Public Property AutoClearByUser() As String
			Get
				Return myAutoClearByUser
			End Get
			Set(value As String)
				myAutoClearByUser = value
			End Set
		End Property


		''' <summary>
		''' 初期モードの設定
		''' </summary>
		Public Const Unit_Metric As String = "Metric"
		''' <summary>
		''' The Unit_* constants are the text values for the Unit property further down; Unit
		''' defaults to "" and its setter does not check against them.
		''' </summary>
		Public Const Unit_Inch As String = "Inch"
		Public Const Unit_InchFraction As String = "InchFraction"
		''' <summary>
		''' Defaults to COMMON_OFF, as LanguageDisplay and DisplayJamCode do, unlike the other
		''' string settings, which start empty.
		''' </summary>
		Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF
		Public Property NormalAndEnlargeInitialSetting() As String
			Get
				Return myNormalAndEnlargeInitialSetting
			End Get
			Set(value As String)
				myNormalAndEnlargeInitialSetting = value
			End Set
		End Property

		Private myEnlargedDisplay As New CEnlargedDisplay
		Public Property EnlargedDisplay() As CEnlargedDisplay
			Get
				Return myEnlargedDisplay
			End Get
			Set(value As CEnlargedDisplay)
				myEnlargedDisplay = value
			End Set
		End Property

		''' <summary>
		''' 初期モードの設定
		''' </summary>
		Private myInitialMode As New CInitialMode
		Public Property InitialMode() As CInitialMode
			Get
				Return myInitialMode
			End Get
			Set(value As CInitialMode)
				myInitialMode = value
			End Set
		End Property

		''' <summary>
		''' Scan画面に戻る設定
		''' </summary>
		Private myScanDisplay As New CScanDisplay
		Public Property ScanDisplay() As CScanDisplay
			Get
				Return myScanDisplay
			End Get
			Set(value As CScanDisplay)
				myScanDisplay = value
			End Set
		End Property

		''' <summary>
		''' Fax画面に戻る設定
		''' </summary>
		Private myFaxDisplay As New CFaxDisplay
		Public Property FaxDisplay() As CFaxDisplay
			Get
				Return myFaxDisplay
			End Get
			Set(value As CFaxDisplay)
				myFaxDisplay = value
			End Set
		End Property

		''' <summary>
		''' 初期で表示するJOB画面の設定
		''' </summary>
		Private myJobDisplay As String = ""
		Public Property JobDisplay() As String
			Get
				Return myJobDisplay
			End Get
			Set(value As String)
				myJobDisplay = value
			End Set
		End Property

		''' <summary>
		''' 初期で表示するコピー画面の設定
		''' </summary>
		Private myCopyDisplay As String = ""
		Public Property CopyDisplay() As String
			Get
				Return myCopyDisplay
			End Get
			Set(value As String)
				myCopyDisplay = value
			End Set
		End Property

		''' <summary>
		''' パネル言語設定
		''' </summary>
		Private myLanguage As String = ""
		Public Property Language() As String
			Get
				Return myLanguage
			End Get
			Set(value As String)
				myLanguage = value
			End Set
		End Property

		''' <summary>
		''' 言語画面でのON/OFF
		''' </summary>
		Private myLanguageDisplay As String = COMMON_OFF
		Public Property LanguageDisplay() As String
			Get
				Return myLanguageDisplay
			End Get
			Set(value As String)
				myLanguageDisplay = value
			End Set
		End Property
		''' <summary>
		''' 単位設定
		''' </summary>
		Private myUnit As String = ""
		Public Property Unit() As String
			Get
				Return myUnit
			End Get
			Set(value As String)
				myUnit = value
			End Set
		End Property

		''' <summary>
		''' ジャムの詳細表示
		''' </summary>
		Private myDisplayJamCode As String = COMMON_OFF
		Public Property DisplayJamCode() As String
			Get
				Return myDisplayJamCode
			End Get
			Set(value As String)
				myDisplayJamCode = value
			End Set
		End Property

		''' <summary>
		''' アプリケーションキー設定
		''' </summary>
		Private myApplicationKey As New CApplicationKey
		Public Property ApplicationKey() As CApplicationKey
			Get
				Return myApplicationKey
			End Get
			Set(value As CApplicationKey)
				myApplicationKey = value
			End Set
		End Property

		''' <summary>
		''' カスタムキー設定
		''' </summary>
		Private mySoftKeySetting As New CSoftKeySetting
		Public Property SoftKeySetting() As CSoftKeySetting
			Get
				Return mySoftKeySetting
			End Get
			Set(value As CSoftKeySetting)
				mySoftKeySetting = value
			End Set
		End Property


		''' <summary>
		''' OpenAPIエントリー設定
		''' </summary>
		Private myOpenapiApplicationEntryList As New COpenapiApplicationEntryList
		Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
			Get
				Return myOpenapiApplicationEntryList
			End Get
			Set(value As COpenapiApplicationEntryList)
				myOpenapiApplicationEntryList = value
			End Set
		End Property

		Private myOpenapiAppSetting As New COpenapiAppSetting
		Public Property OpenapiAppSetting() As COpenapiAppSetting
			Get
				Return myOpenapiAppSetting
			End Get
			Set(value As COpenapiAppSetting)
				myOpenapiAppSetting = value
			End Set
		End Property

		''' <summary>
		''' グループ割当X
		''' </summary>
		Private myGroupAffiliationAppList As New CGroupAffiliationAppList
		Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
			Get
				Return myGroupAffiliationAppList
			End Get
			Set(value As CGroupAffiliationAppList)
				myGroupAffiliationAppList = value
			End Set
		End Property

		Private myPanelTopMenuList As New CPanelTopMenuList
		Public Property PanelTopMenuList() As CPanelTopMenuList
			Get
				Return myPanelTopMenuList
			End Get
			Set(value As CPanelTopMenuList)
				myPanelTopMenuList = value
			End Set
		End Property

		''' <summary>
		''' コピーメソッド
		''' </summary>
		Public Function Copy() As CPanel
			' Builds the clone through the public setters, so each assignment simply replaces the
			' reference the fresh constructor created.
			Dim objPanelInfo As New CPanel
			With objPanelInfo
				' Nested settings are duplicated through their own Copy methods, which decide how
				' deep each duplicate goes; this method calls Copy on each one and so requires
				' every nested property to be non-Nothing.
				.SystemAutoReset = Me.SystemAutoReset.Copy()
				.AutoReset = Me.AutoReset.Copy()
				' Strings are assigned directly. .NET strings are immutable, and any later change
				' on either side replaces the reference, so the original and the copy never affect
				' each other through these values.
				.AdfReset = Me.AdfReset
				.NextJobReset = Me.NextJobReset.Copy()
				.AutoClearByUser = Me.AutoClearByUser
				.NormalAndEnlargeInitialSetting = Me.NormalAndEnlargeInitialSetting
				.EnlargedDisplay = Me.EnlargedDisplay.Copy()
				.InitialMode = Me.InitialMode.Copy()
				.ScanDisplay = Me.ScanDisplay.Copy()
				.FaxDisplay = Me.FaxDisplay.Copy()
				.JobDisplay = Me.JobDisplay
				.CopyDisplay = Me.CopyDisplay
				.Language = Me.Language
				.LanguageDisplay = Me.LanguageDisplay
				.Unit = Me.Unit
				.DisplayJamCode = Me.DisplayJamCode
				.ApplicationKey = Me.ApplicationKey.Copy()
				.OpenapiApplicationEntryList = Me.OpenapiApplicationEntryList.Copy()
				.OpenapiAppSetting = Me.OpenapiAppSetting.Copy()
				.GroupAffiliationAppList = Me.GroupAffiliationAppList.Copy()
				.SoftKeySetting = Me.SoftKeySetting.Copy()
				.PanelTopMenuList = Me.PanelTopMenuList.Copy()
			End With
			Return objPanelInfo
		End Function

		''' <summary>
		''' 比較用イコールメソッド
		''' </summary>
		Public Function Equals(ByVal objInfo As CPanel) As Boolean
			' This overloads rather than overrides Object.Equals, so it is chosen only when the
			' argument's static type is CPanel; a call through an Object reference uses reference
			' equality. objInfo must not be Nothing, since the With block reads its members
			' directly.
			With objInfo
				' Checks run in a fixed order and return False at the first mismatch, so later
				' properties are not examined once one differs.
				If Not Me.SystemAutoReset.Equals(.SystemAutoReset) Then
					Return False
				End If
				If Not Me.AutoReset.Equals(.AutoReset) Then
					Return False
				End If
				' String settings use String.Equals, which is ordinal and case-sensitive, so "Off"
				' against "off" gives False. A Nothing on this side throws, while a Nothing on the
				' other side just gives False.
				If Not Me.AdfReset.Equals(.AdfReset) Then
					Return False
				End If
				If Not Me.NextJobReset.Equals(.NextJobReset) Then
					Return False
				End If
				If Not Me.AutoClearByUser.Equals(.AutoClearByUser) Then
					Return False
				End If
				If Not Me.NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then
					Return False
				End If
				If Not Me.EnlargedDisplay.Equals(.EnlargedDisplay) Then
					Return False
				End If
				If Not Me.InitialMode.Equals(.InitialMode) Then
					Return False
				End If
				If Not Me.ScanDisplay.Equals(.ScanDisplay) Then
					Return False
				End If
				If Not Me.FaxDisplay.Equals(.FaxDisplay) Then
					Return False
				End If
				If Not Me.JobDisplay.Equals(.JobDisplay) Then
					Return False
				End If
				If Not Me.CopyDisplay.Equals(.CopyDisplay) Then
					Return False
				End If
				If Not Me.Language.Equals(.Language) Then
					Return False
				End If
				If Not Me.LanguageDisplay.Equals(.LanguageDisplay) Then
					Return False
				End If
				If Not Me.Unit.Equals(.Unit) Then
					Return False
				End If
				If Not Me.DisplayJamCode.Equals(.DisplayJamCode) Then
					Return False
				End If
				If Not Me.ApplicationKey.Equals(.ApplicationKey) Then
					Return False
				End If
				If Not Me.OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then
					Return False
				End If
				If Not Me.OpenapiAppSetting.Equals(.OpenapiAppSetting) Then
					Return False
				End If
				If Not Me.GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then
					Return False
				End If
				' PanelTopMenuList is checked before SoftKeySetting, the reverse of Copy's order.
				' The order does not change the result, since every property must match.
				If Not Me.PanelTopMenuList.Equals(.PanelTopMenuList) Then
					Return False
				End If
				If Not Me.SoftKeySetting.Equals(.SoftKeySetting) Then
					Return False
				End If
			End With
			' Reached only when all 22 properties matched, the same set that Copy duplicates.
			Return True
		End Function

	End Class

	''' <summary>
	''' 給紙トレイのインスタンスクラス（情報なし）
	''' </summary>
	Public Class CPaperFeedTray

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Tray設定値リスト
		''' </summary>
		Private myTraySettingList As New CTraySettingCollection
		''' <summary>
		''' The whole tray state lives in this one collection, so Copy and Equals below delegate
		''' entirely to it.
		''' </summary>
		Public Property TraySettingList() As CTraySettingCollection
			Get
				Return myTraySettingList
			End Get
			Set(value As CTraySettingCollection)
				myTraySettingList = value
			End Set
		End Property

		''' <summary>
		''' コピーメソッド
		''' </summary>
		Public Function Copy() As CPaperFeedTray
			' Uses the collection's own Copy, so how deeply the individual tray settings are
			' duplicated depends on that method.
			Dim objPaperFeedTrayInfo As New CPaperFeedTray
			With objPaperFeedTrayInfo
				.TraySettingList = Me.TraySettingList.Copy()
			End With
			Return objPaperFeedTrayInfo
		End Function

		''' <summary>
		''' 比較用イコールメソッド
		''' </summary>
		Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
			' Same overload rule as CPanel.Equals: objInfo must not be Nothing, and a
			' TraySettingList set to Nothing on this side throws.
			With objInfo
				If Not Me.TraySettingList.Equals(.TraySettingList) Then
					Return False
				End If
			End With
			' True means the collection's Equals reported a match.
			Return True
		End Function

	End Class

End Namespace
