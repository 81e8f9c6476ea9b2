' Holds one program key: a numbered, named job preset that bundles send, common job, scan, print
' and fax configuration objects with reference rights and an edit-state flag. The constructor
' resets content through SetDefault, then creates the rights object and turns the reference
' authority on. Copy and Equals walk the same fields and delegate to each nested object's own Copy
' and Equals. Several flags are kept as text and exposed as Boolean views that are left out of
' XML. For export, a shared list of column names, built once, gives the header, and
' GetPackageDataRecord fills the row from a matching list of property paths, so both lists must
' keep the same order.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CEnumDefine

Namespace Address
	''' <summary>
	''' Program Key情報クラス
	''' </summary>
	<Xml.Serialization.XmlType(TypeName:="ProgramKey")> _
	Public Class CProgramKey

		''' <summary>
		''' キー番号
		''' </summary>
		Public Property KeyNo() As String
#Region "内部プロパティ"
			Get
				Return myKeyNo
			End Get
			Set(ByVal value As String)
				myKeyNo = value
			End Set
		End Property
		''' <summary>
		''' Key number as text; it stays empty until assigned, which DispKeyNo shows as empty.
		''' </summary>
		Private myKeyNo As String = ""
#End Region

		''' <summary>
		''' プログラムキーネーム
		''' </summary>
		Public Property Name() As String
#Region "内部プロパティ"
			Get
				Return myName
			End Get
			Set(ByVal value As String)
				myName = value
			End Set
		End Property
		''' <summary>
		''' Display name; SetDefault empties it whether or not the key is kept.
		''' </summary>
		Private myName As String = ""
#End Region

		''' <summary>
		''' 参照権限 (On/Off)
		''' </summary>
		Public Property [ReferAuthority]() As String
#Region "内部プロパティ"
			Get
				Return myReferAuthority
			End Get
			Set(ByVal value As String)
				myReferAuthority = value
			End Set
		End Property
		''' <summary>
		''' There is no initializer, so it is Nothing until the constructor sets it to
		''' REFERAUTHORITY_ON. SetDefault does not touch it.
		''' </summary>
		Private myReferAuthority As String

#End Region

		''' <summary> Jobの設定項目有無判断フラグ(スキャン設定) </summary>
		Public Property EnableScanSetting() As String
#Region "内部プロパティ"
			Get
				Return myEnableScanSetting
			End Get
			Set(ByVal value As String)
				myEnableScanSetting = value
			End Set
		End Property
		''' <summary>
		''' Flag kept as text. The constructor's SetDefault call replaces this empty start value
		''' with the text form of False, which IsEnableScanSetting reads back through CBool.
		''' </summary>
		Private myEnableScanSetting As String = ""
#End Region

		''' <summary> Jobの設定項目有無判断フラグ(通信設定) </summary>
		Public Property EnableCommunicationSetting() As String
#Region "内部プロパティ"
			Get
				Return myEnableCommunicationSetting
			End Get
			Set(ByVal value As String)
				myEnableCommunicationSetting = value
			End Set
		End Property
		''' <summary>
		''' Text flag for the communication settings, handled the same way as EnableScanSetting.
		''' </summary>
		Private myEnableCommunicationSetting As String = ""
#End Region

		''' <summary> 参照権限 On/Off </summary>
		Public Const REFERAUTHORITY_ON = "On"
		''' <summary>
		''' Text values stored in ReferAuthority; IsEnableReferAuthority treats only the exact On
		''' text as true.
		''' </summary>
		Public Const REFERAUTHORITY_OFF = "Off"

		''' <summary>パッケージデータ項目</summary>
		Private Shared m_PackageDataName As Collections.Specialized.StringCollection 'パッケージデータ項目

		''' <summary> 送信設定情報 </summary>
		Public Property SendConfiguration() As Parameter.CSendConfiguration
#Region "内部プロパティ"
			Get
				Return mySendConfiguration
			End Get
			Set(ByVal value As Parameter.CSendConfiguration)
				mySendConfiguration = value
			End Set
		End Property
		''' <summary>
		''' Nested configuration objects are created with the key, so SetDefault can reset them in
		''' place and Copy and Equals can call into them directly.
		''' </summary>
		Private mySendConfiguration As Parameter.CSendConfiguration = New Parameter.CSendConfiguration
#End Region

#Region "共通ジョブ設定"
		''' <summary> 共通ジョブ設定情報 </summary>
		Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
#Region "内部プロパティ"
			Get
				Return myJobCommonConfiguration
			End Get
			Set(ByVal value As Parameter.CJobCommonConfiguration)
				myJobCommonConfiguration = value
			End Set
		End Property
		Private myJobCommonConfiguration As Parameter.CJobCommonConfiguration = New Parameter.CJobCommonConfiguration
#End Region
#End Region
		''' <summary> スキャン設定情報 </summary>
		Public Property ScanConfiguration() As Parameter.CScanConfiguration
			Get
				Return myScanConfiguration
			End Get
			Set(ByVal value As Parameter.CScanConfiguration)
				myScanConfiguration = value
			End Set
		End Property
		Private myScanConfiguration As Parameter.CScanConfiguration = New Parameter.CScanConfiguration

		''' <summary>送信 プリント設定情報 </summary>
		Public Property PrintConfiguration() As Parameter.CPrintConfiguration
			Get
				Return myPrintConfiguration
			End Get
			Set(ByVal Value As Parameter.CPrintConfiguration)
				myPrintConfiguration = Value
			End Set
		End Property
		Private myPrintConfiguration As Parameter.CPrintConfiguration = New Parameter.CPrintConfiguration

		''' <summary>ファクス送信モード時情報 </summary>
		Public Property FaxConfiguration() As Parameter.CFaxConfiguration
#Region "内部プロパティ"
			Get
				Return myFaxConfiguration
			End Get
			Set(ByVal value As Parameter.CFaxConfiguration)
				myFaxConfiguration = value
			End Set
		End Property
		Private myFaxConfiguration As Parameter.CFaxConfiguration = New Parameter.CFaxConfiguration
#End Region

		''' <summary>編集状態</summary>
		Public Property EditFlag() As EEditFlag
#Region "内部プロパティ"
			Get
				Return myEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myEditFlag = value
			End Set
		End Property
		''' <summary>
		''' Starts as NotRegistered, for which IsEntry, IsEdited and IsError are all False.
		''' </summary>
		Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
#End Region

		''' <summary> Program Key設定時の使用権限判断 </summary>
		''' <remarks>PGKeyに保存する参照権限</remarks>
		Public Property ReferLicence() As Parameter.CReferLicence
#Region "内部プロパティ"
			Get
				Return myReferLicence
			End Get
			Set(ByVal value As Parameter.CReferLicence)
				myReferLicence = value
			End Set
		End Property
		''' <summary>
		''' There is no initializer here. The constructor creates it after SetDefault runs, which
		''' works because SetDefault never reads it.
		''' </summary>
		Private myReferLicence As Parameter.CReferLicence
#End Region

		''' <summary>
		''' キー番号の表示に必要とされる桁数
		''' </summary>
		Public Const LENGTH_NUMBER As Integer = 3

		''' <summary>
		''' Field initializers have already created the nested configuration objects when this runs,
		''' so SetDefault can reset them. Passing False leaves the empty key and the NotRegistered
		''' flag as initialized.
		''' </summary>
		Public Sub New()
			Me.SetDefault(False)

			' The rights object and the reference authority are set only here; SetDefault does not
			' reset them.
			myReferLicence = New Parameter.CReferLicence

			'Bug-555
			myReferAuthority = REFERAUTHORITY_ON
		End Sub

		''' <summary>
		''' データのコピーを生成する
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CProgramKey
			' The new key has already run the constructor, so it starts with its own defaults.
			' Each field below is then overwritten, and nested objects are taken through their own
			' Copy instead of being shared.
			Dim objCopyInfo As New CProgramKey
			With objCopyInfo
				.KeyNo = Me.KeyNo
				.Name = Me.Name
				.EditFlag = Me.EditFlag
				.EnableScanSetting = Me.EnableScanSetting
				.EnableCommunicationSetting = Me.EnableCommunicationSetting
				.JobCommonConfiguration = Me.JobCommonConfiguration.Copy
				.ScanConfiguration = Me.ScanConfiguration.Copy
				.PrintConfiguration = Me.PrintConfiguration.Copy
				.SendConfiguration = Me.SendConfiguration.Copy()
				.FaxConfiguration = Me.FaxConfiguration.Copy()
				' Replaces the rights object that the copy's constructor created.
				.ReferLicence = Me.ReferLicence.Copy

				' Copied last; without this line the copy would keep the On value set by its
				' constructor.
				.ReferAuthority = Me.ReferAuthority
			End With

			Return objCopyInfo
		End Function

		''' <summary>
		''' 内容が等しいかを返す
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
			' Returns False at the first difference. KeyNo, Name and ReferAuthority compare
			' ordinally and case-sensitively, while the two Enable flags are lower-cased first, so
			' True and true match. EditFlag is copied but not compared, so keys that differ only
			' in edit state are equal.
			With objInfo

				If Me.KeyNo.Equals(.KeyNo) = False Then
					Return False
				End If

				If Me.Name.Equals(.Name) = False Then
					Return False
				End If

				If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
					Return False
				End If

				If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
					Return False
				End If

				' Each nested configuration decides equality through its own Equals.
				If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
					Return False
				End If

				If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then
					Return False
				End If

				If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then
					Return False
				End If

				If Me.SendConfiguration.Equals(.SendConfiguration) = False Then
					Return False
				End If

				If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then
					Return False
				End If

				If Me.ReferLicence.Equals(.ReferLicence) = False Then
					Return False
				End If

				If Me.ReferAuthority.Equals(.ReferAuthority) = False Then
					Return False
				End If

			End With

			Return True
		End Function

		''' <summary>
		''' デフォルトデータを設定する
		''' </summary>
		''' <param name="_DoInit">初期化実行の場合=True/デフォルト設定の場合=False</param>
		Public Sub SetDefault(ByVal _DoInit As Boolean)
			' True also clears the key and edit flag, giving a blank, unregistered key. False
			' keeps them and resets only the content.
			If _DoInit = True Then
				myKeyNo = ""
				myEditFlag = EEditFlag.NotRegistered
			End If

			myName = ""
			' A Boolean assigned to a String field is stored as its text form, here False; CBool
			' in the Boolean views turns it back.
			myEnableScanSetting = False
			myEnableCommunicationSetting = False

			' The nested objects are reset in place, so any other holder of them sees the
			' defaults. ReferLicence and ReferAuthority keep their values.
			myJobCommonConfiguration.SetDefault()
			myScanConfiguration.SetDefault()
			Me.mySendConfiguration.SetDefault()
			Me.myFaxConfiguration.SetDefault()

			Me.myPrintConfiguration.SetDefault()
		End Sub

#Region "(キー番号)パッケージ出力条件付き変換プロパティ"

		''' <summary>
		''' プログラムキー番号(キー番号の文字列作成のため百桁変換プロパティ)
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property DispKeyNo() As String
			Get
				' Non-numeric or empty text displays as empty. Numeric text is left-padded with
				' zeros to three characters, so 5 becomes 005, while 1234 stays as it is.
				If IsNumeric(myKeyNo) Then
					Return myKeyNo.PadLeft(LENGTH_NUMBER, "0")
				Else
					Return ""
				End If
			End Get
		End Property
#End Region

#Region "(送信設定)パッケージ出力条件付き変換プロパティ"

		''' <summary> Jobの設定項目有無判断フラグ </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableCommunicationSetting() As Boolean
#Region "自動出力されないプロパティ"
			Get
				' CBool parses the stored text, such as True or False in any letter case or a
				' number, into a Boolean. The setter stores the Boolean's text form.
				Return CBool(myEnableCommunicationSetting)
			End Get
			Set(ByVal Value As Boolean)
				myEnableCommunicationSetting = Value
			End Set
		End Property
#End Region

		''' <summary> Jobの設定項目有無判断フラグ </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableScanSetting() As Boolean
#Region "自動出力されないプロパティ"
			Get
				' Same text-to-Boolean handling as IsEnableCommunicationSetting, applied to the
				' scan flag.
				Return CBool(myEnableScanSetting)
			End Get
			Set(ByVal Value As Boolean)
				myEnableScanSetting = Value
			End Set
		End Property
#End Region

#End Region

		'Bug-555
#Region "編集判定メソッド"

		''' <summary>
		''' 編集済データかを返します
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEntry() As Boolean

			' Modified, Appended and Registered count as entries; Deleted and the error flags do
			' not.
			Select Case myEditFlag
				Case EEditFlag.Modified, _
						 EEditFlag.Appended, _
						 EEditFlag.Registered
					Return True
				Case Else
					Return False
			End Select

		End Function

		''' <summary>
		''' 編集中データかを返します
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEdited() As Boolean

			' Flags with a pending change; Deleted counts here, while Registered alone does not.
			Select Case myEditFlag
				Case EEditFlag.Modified, _
						 EEditFlag.Appended, _
						 EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select

		End Function


		''' <summary>
		''' エラーデータかを返します
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsError() As Boolean
			' Only OnError and OnErrorDuplicate count as errors.
			Select Case myEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' 存在するデータかを返します
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsExist() As Boolean

			' True for entries and for items in error, False for NotRegistered and Deleted. Or
			' evaluates both calls, which has no side effect.
			Return Me.IsEntry() Or Me.IsError()

		End Function

		'Bug-555
#End Region


#Region "使用権限パッケージ出力条件付き変換プロパティ"

		'Bug-555
		''' <summary>Menu Access Permission </summary> 
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableReferAuthority() As Boolean
#Region "自動出力されないプロパティ"
			Get
				' Only the exact On text is true; Nothing, Off or any other text reads as False.
				If Me.myReferAuthority = REFERAUTHORITY_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter writes only the two constants, so a value set here reads back the
				' same way.
				If Value Then
					myReferAuthority = REFERAUTHORITY_ON
				Else
					myReferAuthority = REFERAUTHORITY_OFF
				End If
			End Set
		End Property
#End Region
		'Bug-555

#End Region

#Region "(送信Group/Mode)条件付き返却メソッド (機能不完全-メソッド名称も変更予定)"

		''' <summary>
		'''  送信Mode
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WhatIsMySendMode() As SendModeType

			Dim strSendMode As String
			' The send mode comes from the address info of the nested send configuration, not from
			' a field of this class.
			strSendMode = Me.mySendConfiguration.AddressInfo.SendMode
			' Exact, case-sensitive matches. Empty text maps to NotRegistered, which is kept apart
			' from the text None.
			Select Case strSendMode
				Case "Email"
					Return SendModeType.Email
				Case "Ftp"
					Return SendModeType.Ftp
				Case "Smb"
					Return SendModeType.Smb
				Case "Fax"
					Return SendModeType.Fax
				Case "Box"
					Return SendModeType.Box
				Case "Ifax"
					Return SendModeType.Ifax
				Case "Abbr"
					Return SendModeType.Abbr
				Case "GroupAbbr"
					Return SendModeType.GroupAbbr
				Case "UniversalSend"
					Return SendModeType.UniversalSend
				Case "None"
					Return SendModeType.None
				Case ""
					Return SendModeType.NotRegistered
				Case "SipFax"
					Return SendModeType.SipFax
				Case "IPAddressFax"
					Return SendModeType.IPAddressFax
				Case "WebDav"
					Return SendModeType.WebDav
			End Select

		End Function

		''' <summary>
		''' 送信Group
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WhatIsMySendGroup() As SendGroupType
			' Exact match on the SendGroup text of the nested send configuration; anything else,
			' including empty, returns DoNotCare.
			Dim sgrp As String = mySendConfiguration.SendGroup
			Select Case sgrp
				Case "Scan"
					Return SendGroupType.Scan
				Case "Fax"
					Return SendGroupType.Fax
			End Select
			Return SendGroupType.DoNotCare

		End Function

		''' <summary>
		''' Is my group scan?
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsSendGroupScan() As Boolean
			' Built on WhatIsMySendGroup so that the mapping lives in one place; IsSendGroupFax
			' below does the same.
			If Me.WhatIsMySendGroup = SendGroupType.Scan Then
				Return True
			End If
			Return False
		End Function

		''' <summary>
		''' Is my group Fax?
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsSendGroupFax() As Boolean
			If Me.WhatIsMySendGroup = SendGroupType.Fax Then
				Return True
			End If
			Return False
		End Function


		''' <summary>
		''' 送信Fax 端末の機能
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WhatIsMyTargetModel() As TargetModelType

			'Fax Modeの場合
			Dim strSendMode As String = myFaxConfiguration.NetworkFaxMode.Model
			' The model is read from the network fax part of the fax configuration. Only the exact
			' texts Monochrome and Color are mapped.
			Select Case strSendMode
				Case "Monochrome"
					Return TargetModelType.Monochrome
				Case "Color"
					Return TargetModelType.Color
			End Select

		End Function

#End Region

#Region "データパッケージ処理関連"

		''' <summary>パッケージデータ項目静的コンストラクタ</summary>
		Shared Sub New()

			'=============================================================
			'パッケージ項目定義
			'-------------------------------------------------------------
			m_PackageDataName = New Collections.Specialized.StringCollection
			' Column names in header order. The path list in GetPackageDataRecord must give values
			' in the same order, so a column added or moved here needs the matching path at the
			' same position there.
			m_PackageDataName.Add("ProgramKeyNo")
			m_PackageDataName.Add("Name")
			m_PackageDataName.Add("SendGroup")
			m_PackageDataName.Add("SendMode")

			' The header lists ReferPossibleLevel before ReferGroupNo, and the path list follows
			' that order, unlike the group record, which puts ReferGroupNo first.
			m_PackageDataName.Add("UseReferLicence")
			m_PackageDataName.Add("ReferPossibleLevel")
			m_PackageDataName.Add("ReferGroupNo")

			'宛先情報 Email(CEmailMode)
			m_PackageDataName.Add("EMailTo")
			'送信情報 FTP Group(CFtpSendMode)
			m_PackageDataName.Add("FTPUser")
			m_PackageDataName.Add("FTPPassword")
			m_PackageDataName.Add("FTPFolder")
			m_PackageDataName.Add("FTPAddress")
			m_PackageDataName.Add("FTPPortNo")
			m_PackageDataName.Add("FTPProxy")
			m_PackageDataName.Add("FTPAnonymous")
			m_PackageDataName.Add("FTPPassive")
			'送信情報 SMB Group(CSmbSendMode)
			m_PackageDataName.Add("SMBHost")
			m_PackageDataName.Add("SMBUser")
			m_PackageDataName.Add("SMBPassword")
			m_PackageDataName.Add("SMBFolder")
			'番号指定(CBoxMode)
			m_PackageDataName.Add("BoxName")
			m_PackageDataName.Add("BoxID")

			'宛先情報 Ifax(CFaxSendInfo)
			m_PackageDataName.Add("FaxPhoneNumber")
			m_PackageDataName.Add("IfaxTo")

			'SIPファックス(CSIPFaxMode)
			m_PackageDataName.Add("SipFaxPhoneNumber")

			'番号指定(CIPAddressFaxMode)
			m_PackageDataName.Add("IPAddressFaxHost")
			m_PackageDataName.Add("IPAddressFax PortNo")

			'短縮呼出/グループ呼出
			m_PackageDataName.Add("AbbrNo")
			' Address book and group number columns, both taken from the address info of the send
			' configuration.
			m_PackageDataName.Add("GroupAbbrNo")

			'SMIME
			m_PackageDataName.Add("SmimeData")

			'Fax情報 CFaxCommonSetting     
			m_PackageDataName.Add("FaxCapability")
			m_PackageDataName.Add("FaxCommLineAuto")
			m_PackageDataName.Add("FaxCommLineLine")
			m_PackageDataName.Add("FaxOverseas")
			m_PackageDataName.Add("FaxECM")
			m_PackageDataName.Add("FaxV34Modem")
			m_PackageDataName.Add("FaxCheck")

			'_CanDriveModel(ControlInfo)
			m_PackageDataName.Add("NetworkFaxModel")

			'CIfaxMode_SendMode
			m_PackageDataName.Add("IfaxCapability")

			'CResolutionCapability_SendMode
			m_PackageDataName.Add("Resol200_100")
			m_PackageDataName.Add("Resol200_200")
			m_PackageDataName.Add("Resol400_400")
			m_PackageDataName.Add("Resol600_600")

			'CPaperCapability_SendMode
			m_PackageDataName.Add("FaxOriginalWidth1")
			m_PackageDataName.Add("FaxOriginalWidth2")
			m_PackageDataName.Add("FaxOriginalWidth3")

			'CifaxCompression
			m_PackageDataName.Add("Compression_Mh")
			m_PackageDataName.Add("Compression_Mr")
			m_PackageDataName.Add("Compression_Mmr")

			' These two columns carry the text flags, which SetDefault fills with the text form of
			' False.
			m_PackageDataName.Add("EnableScanSetting")
			m_PackageDataName.Add("EnableCommunicationSetting")
			m_PackageDataName.Add("JobName")

			m_PackageDataName.Add("ColorInfoAuto")
			m_PackageDataName.Add("ColorInfoMode")
			m_PackageDataName.Add("AutoExpo")

			m_PackageDataName.Add("Brightness")
			m_PackageDataName.Add("Density")
			m_PackageDataName.Add("MonochromeDensity")
			m_PackageDataName.Add("BackGroundDensity")


			m_PackageDataName.Add("DuplexMode")
			m_PackageDataName.Add("CoverAndDuplex")
			m_PackageDataName.Add("DividedReading")
			m_PackageDataName.Add("Thick")
			m_PackageDataName.Add("NoImageAreaErase")
			m_PackageDataName.Add("FullRangeImage")
			m_PackageDataName.Add("DoneStamp")
			m_PackageDataName.Add("OriginalOrientation")		' ScanConfiguration

			m_PackageDataName.Add("OriginalImage")
			'Unit/OriginalImageSetting
			m_PackageDataName.Add("OriginalSize_Auto")
			m_PackageDataName.Add("OriginalSize_SizeCode")
			m_PackageDataName.Add("OriginalSize_Dimension_X")
			m_PackageDataName.Add("OriginalSize_Dimension_Y")
			m_PackageDataName.Add("OriginalSize_FeedDirection")
			'Unit/OriginalImageSetting▲'

			m_PackageDataName.Add("SpecialOriginModeType")


			'Unit/DataOutput
			m_PackageDataName.Add("Resolution")
			m_PackageDataName.Add("FileFormat")
			m_PackageDataName.Add("PdfMergeType")
			m_PackageDataName.Add("OutputPageMode")

			'Unit/Layout
			m_PackageDataName.Add("Zoom_Auto")
			m_PackageDataName.Add("Zoom_X")
			m_PackageDataName.Add("Zoom_Y")
			m_PackageDataName.Add("OriginalErase_FrameErase")
			m_PackageDataName.Add("OriginalErase_Center")
			m_PackageDataName.Add("OriginalErase_Top")
			m_PackageDataName.Add("OriginalErase_Bottom")
			m_PackageDataName.Add("OriginalErase_Right")
			m_PackageDataName.Add("OriginalErase_Left")
			m_PackageDataName.Add("Bind_Auto")
			m_PackageDataName.Add("Bind_Direction")
			m_PackageDataName.Add("BookCopy_Enable")
			m_PackageDataName.Add("BookCopy_BookCopyType")
			m_PackageDataName.Add("BookCopy_Bind")

			'Unit/Stamp
			'Header/Footer
			m_PackageDataName.Add("Stamp_Enable")										       'ヘッダ/フッタ：有効   ボタン名（"HeaderFooterButton"） 
			m_PackageDataName.Add("Stamp_Only1stPage")									       '1 枚目のみに重畳する：有効ボタン（（"OnlyFirstButton"））
			m_PackageDataName.Add("Stamp_TypeSelect")											 '自動指定（ラジオボタン）
			m_PackageDataName.Add("Stamp_Type")												   'オート指定時にTypeが自動で選択される
			m_PackageDataName.Add("Stamp_DownloadFileID")										 'ボックスから選択(オート指定の場合は、エントリしない。特定の場合にエントリする)
			m_PackageDataName.Add("Stamp_Position")								  '位置指定(ラジオボタン):（"HeaderFooterLocationPg"）
			m_PackageDataName.Add("Stamp_Horizontal_Enable")						 '水平:有効(チェック)（"HorizontalButton"）
			m_PackageDataName.Add("Stamp_Horizontal_Direction")									 '上：ラジオ,下：ラジオ
			m_PackageDataName.Add("Stamp_Horizontal_Value")				  '左上から（"FromeTopLeftLabel"）上下端からの距離         mm（Number）（"000" - "130"） 上下の切り替えはDirection（ラジオボタンで判断）
			m_PackageDataName.Add("Stamp_Vertical_Enable")							 '垂直:有効(チェック)（"VerticalButton"）
			m_PackageDataName.Add("Stamp_Vertical_Direction")									 '右：ラジオ,左：ラジオ
			m_PackageDataName.Add("Stamp_Vertical_Value")				  '左上から（"FromeTopLeftLabel"）上下端からの距離         mm（Number）（"000" - "130"） 上下の切り替えはDirection（ラジオボタンで判断）
			m_PackageDataName.Add("Stamp_CharacterSize")						  'Character Size
			m_PackageDataName.Add("Stamp_Color")										      'Color（文字色）

			'日付
			m_PackageDataName.Add("DateStamp_Enable")								   '日付印刷（"Button" ）
			m_PackageDataName.Add("DateStamp_Only1stPage")								   '1 枚目のみに重畳する：有効ボタン（（" OnlyFirstButton "））
			m_PackageDataName.Add("DateStamp_DateType")								   'Type （"TypeComboBox"）
			m_PackageDataName.Add("DateStamp_TimeType")								   'Time（"TimeTypeComboBox"）
			m_PackageDataName.Add("DateStamp_CharacterPoint")						   'Character Size（"CharacterPointComboBox"）p
			m_PackageDataName.Add("DateStamp_Position")					'位置（"DateLocationPg"）
			m_PackageDataName.Add("DateStamp_Horizontal_Enable")					   '水平:有効(チェック)（"HorizontalButton"）
			m_PackageDataName.Add("DateStamp_Horizontal_Direction")									 '上：ラジオ,下：ラジオ
			m_PackageDataName.Add("DateStamp_Horizontal_Value")					'左上から（"FromeTopLeftLabel"）上下端からの距離         mm（Number）（"000" - "130"） 上下の切り替えはDirection（ラジオボタンで判断）
			m_PackageDataName.Add("DateStamp_Vertical_Enable")					   '垂直:有効(チェック)（"VerticalButton"）
			m_PackageDataName.Add("DateStamp_Vertical_Direction")									 '右：ラジオ,左：ラジオ
			m_PackageDataName.Add("DateStamp_Vertical_Value")					'左上から（"FromeTopLeftLabel"）上下端からの距離         mm（Number）（"000" - "130"） 上下の切り替えはDirection（ラジオボタンで判断）
			m_PackageDataName.Add("DateStamp_Color")						  'color

			'Page
			m_PackageDataName.Add("PageStamp_Enable")						  'Page（"Button" ）
			m_PackageDataName.Add("PageStamp_Type")								  'Combobox （"PageCharaCmb"）
			m_PackageDataName.Add("PageStamp_StartPage")							 '開始ページ （"StartPageTxp"）  001 - 999  （3digit)
			m_PackageDataName.Add("PageStamp_StartChapter")							 '開始チャプタ （"StartChapterTxp"）  001 - 999  （3digit)
			m_PackageDataName.Add("PageStamp_Position")						 '位置（"PageLocationPg"）
			m_PackageDataName.Add("PageStamp_Horizontal_Enable")					   '水平:有効(チェック)（"HorizontalButton"）
			m_PackageDataName.Add("PageStamp_Horizontal_Direction")									 '上：ラジオ,下：ラジオ
			m_PackageDataName.Add("PageStamp_Horizontal_Value")					  '左上から（"FromeTopLeftLabel"）上下端からの距離         mm（Number）（"000" - "130"） 上下の切り替えはDirection（ラジオボタンで判断）
			m_PackageDataName.Add("PageStamp_Vertical_Enable")						 '垂直:有効(チェック)（"VerticalButton"）
			m_PackageDataName.Add("PageStamp_Vertical_Direction")									 '右：ラジオ,左：ラジオ
			m_PackageDataName.Add("PageStamp_Vertical_Value")					  '左上から（"FromeTopLeftLabel"）上下端からの距離         mm（Number）（"000" - "130"） 上下の切り替えはDirection（ラジオボタンで判断）
			m_PackageDataName.Add("PageStamp_Color")																 'Color
			m_PackageDataName.Add("PageStamp_CharacterPoint")														 'Character Size

			m_PackageDataName.Add("HeaderFooterStamp_Enable")
			m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
			'Unit/Stamp2
			'通知
			m_PackageDataName.Add("Notification")										      '通知機能を使うかどうか
			m_PackageDataName.Add("EmailModeTo")												  '通知先Emailアドレス
			'Unit/Stamp2▲

			'Emailの本文と件名
			m_PackageDataName.Add("EmailInfoSubjectNo")											 'Sub選択時、No指定
			m_PackageDataName.Add("EmailInfoContentsNo")											  'Text選択時、No指定

			'CFaxSendSetting
			m_PackageDataName.Add("Fcode")
			m_PackageDataName.Add("TxSUB")
			m_PackageDataName.Add("PasswordSend")
			m_PackageDataName.Add("TxPWD")

			'Timer
			m_PackageDataName.Add("Timer_Enable")
			m_PackageDataName.Add("TimeAccessValue_Hour")
			m_PackageDataName.Add("TimeAccessValue_Minute")


			'WebDav
			m_PackageDataName.Add("WebDavUser")										      'ユーザーID	文字列
			m_PackageDataName.Add("WebDavPassword")											    'ユーザーパスワード	文字列
			m_PackageDataName.Add("WebDavFolder")											  'フォルダー名	文字列
			m_PackageDataName.Add("WebDavAddress")									    'アドレス	文字列
			m_PackageDataName.Add("WebDavPortNo")												  'ポート番号	数値(0-65535)
			m_PackageDataName.Add("WebDavProxy")												  'データ送信時にプロキシサーバを通過する
			m_PackageDataName.Add("WebDavSsl")												   '暗号化送信を行う

			'CifaxCompression
			m_PackageDataName.Add("Compression_JpegColor")
			m_PackageDataName.Add("Compression_JpegGray")

			'ImageAdjust
			m_PackageDataName.Add("GroundAdjustmentMode")

			'Unit/OriginalImageSetting
			m_PackageDataName.Add("PageUnit")
			'Unit/OriginalImageSetting▲'

			'DateStamp_CharacterType
			m_PackageDataName.Add("DateStamp_CharacterType")

			'PageStamp_CharacterType
			m_PackageDataName.Add("PageStamp_CharacterType")

			'Searchable_Pdf
			m_PackageDataName.Add("SearchablePdf_Enable")
			m_PackageDataName.Add("SearchablePdf_SelectLanguage")
			m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
			m_PackageDataName.Add("OutlinePdf")

			'Attachment File Setting
			m_PackageDataName.Add("EmailInfoAttachmentFileSetting")

			'PDF/A
			m_PackageDataName.Add("PDF_A")

			m_PackageDataName.Add("LinearizedPdf")
			m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
			m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
			m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
			m_PackageDataName.Add("WhitePaperRemoval")

			'Fax resolution
			m_PackageDataName.Add("FaxResolution")

			m_PackageDataName.Add("ThinPaperOriginMode")

			m_PackageDataName.Add("DespeckleOriginMode")
			m_PackageDataName.Add("SearchablePdfAutoFileName")

			m_PackageDataName.Add("OfficeOpenXml_ OutputType")

			'電子署名
			m_PackageDataName.Add("SignatureSetting_Signature")
			m_PackageDataName.Add("SignatureSetting_EncryptionLevel")

		End Sub


		''' <summary>パッケージヘッダ文字列を返します</summary>
		Public Shared Function GetPackageHeader() As String

			' Builds the header from the shared list filled by the static constructor.
			Dim strbufHeader As New System.Text.StringBuilder
			Dim i As Integer

			' Every name but the last gets a trailing tab. After the loop the counter holds Count
			' minus 1, the index of the last name, which is then appended without a tab. For three
			' names the loop writes names 0 and 1 and exits with i at 2.
			For i = 0 To m_PackageDataName.Count - 2
				strbufHeader.Append(m_PackageDataName.Item(i) & vbTab)
			Next i
			strbufHeader.Append(m_PackageDataName.Item(i))

			Return strbufHeader.ToString

		End Function

		''' <summary>プログラムキー情報を1行編集して返します</summary>
		Public Function GetPackageDataRecord() As String

			'データレコード作成
			Dim strData As String

			Dim strbufPackageData As New System.Text.StringBuilder
			' Each entry is a dot-separated property path starting at this object. Entry n
			' supplies the column whose header name sits at position n in the shared list, so the
			' two lists are changed together.
			Dim strEntryDataFormat As String() = _
				{ _
					"KeyNo", _
					"Name", _
					"SendConfiguration.SendGroup", _
					"SendConfiguration.AddressInfo.SendMode", _
					"ReferLicence.UseReferLicence", _
					"ReferLicence.ReferPossibleLevel", _
					"ReferLicence.ReferGroupNo", _
					"SendConfiguration.AddressInfo.EmailMode.ToInfo", _
					"SendConfiguration.AddressInfo.FtpServerMode.User", _
					"SendConfiguration.AddressInfo.FtpServerMode.Password", _
					"SendConfiguration.AddressInfo.FtpServerMode.Folder", _
					"SendConfiguration.AddressInfo.FtpServerMode.Address", _
					"SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
					"SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
					"SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
					"SendConfiguration.AddressInfo.FtpServerMode.Passive", _
					"SendConfiguration.AddressInfo.SmbMode.Host", _
					"SendConfiguration.AddressInfo.SmbMode.User", _
					"SendConfiguration.AddressInfo.SmbMode.Password", _
					"SendConfiguration.AddressInfo.SmbMode.Folder", _
					"SendConfiguration.AddressInfo.BoxMode.Name", _
					"SendConfiguration.AddressInfo.BoxMode.BoxID", _
					"SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
					"SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
					"SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
					"SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
					"SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
					"SendConfiguration.AddressInfo.AbbrNo", _
					"SendConfiguration.AddressInfo.GroupAbbrNo", _
					"SendConfiguration.AddressInfo.SmimeData", _
					"FaxConfiguration.FaxCommonMode.FaxCapability", _
					"FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
					"FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
					"FaxConfiguration.FaxCommonMode.Overseas", _
					"FaxConfiguration.FaxCommonMode.Ecm", _
					"FaxConfiguration.FaxCommonMode.V34Modem", _
					"FaxConfiguration.FaxCommonMode.Check", _
					"FaxConfiguration.NetworkFaxMode.Model", _
					"FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
					"FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
					"FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
					"FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
					"FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
					"FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
					"FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
					"FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
					"FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
					"FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
					"FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
					"EnableScanSetting", _
					"EnableCommunicationSetting", _
					"JobCommonConfiguration.JobInfo.JobName", _
					"JobCommonConfiguration.ColorInfo.AutoInfo", _
					"JobCommonConfiguration.ColorInfo.Mode", _
					"JobCommonConfiguration.ImageAdjust.AutoExpo", _
					"JobCommonConfiguration.ImageAdjust.Brightness", _
					"JobCommonConfiguration.ImageAdjust.Density", _
					"JobCommonConfiguration.ImageAdjust.MonochromeDensity", _
					"JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
					"ScanConfiguration.DuplexMode", _
					"ScanConfiguration.CoverAndDuplex", _
					"ScanConfiguration.DividedReading", _
					"ScanConfiguration.Thick", _
					"ScanConfiguration.NoImageAreaErase", _
					"ScanConfiguration.FullRangeImage", _
					"ScanConfiguration.DoneStamp", _
					"ScanConfiguration.OriginalOrientation.Direction", _
					"ScanConfiguration.OriginalImage.Type", _
					"ScanConfiguration.OriginalSize.AutoInfo", _
					"ScanConfiguration.OriginalSize.SizeCode", _
					"ScanConfiguration.OriginalSize.Dimension.X", _
					"ScanConfiguration.OriginalSize.Dimension.Y", _
					"ScanConfiguration.OriginalSize.FeedDirection", _
					"ScanConfiguration.SpecialOriginModeType", _
					"ScanConfiguration.Resolution.Type", _
					"ScanConfiguration.FileFormat", _
					"ScanConfiguration.PdfMergeType", _
					"ScanConfiguration.OutputPageMode", _
					"ScanConfiguration.Zoom.AutoInfo", _
					"ScanConfiguration.Zoom.XYZoom.X", _
					"ScanConfiguration.Zoom.XYZoom.Y", _
					"ScanConfiguration.OriginalErase.FrameErase", _
					"ScanConfiguration.OriginalErase.Center", _
					"ScanConfiguration.OriginalErase.Top", _
					"ScanConfiguration.OriginalErase.Bottom", _
					"ScanConfiguration.OriginalErase.Right", _
					"ScanConfiguration.OriginalErase.Left", _
					"ScanConfiguration.Bind.AutoInfo", _
					"ScanConfiguration.Bind.Direction", _
					"ScanConfiguration.BookCopy.Enable", _
					"ScanConfiguration.BookCopy.BookCopyType", _
					"ScanConfiguration.BookCopy.Bind", _
					"PrintConfiguration.TextPrintInfo.Stamp.Enable", _
					"PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
					"PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", _
					"PrintConfiguration.TextPrintInfo.Stamp.Type", _
					"PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", _
					"PrintConfiguration.TextPrintInfo.Stamp.Position", _
					"PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", _
					"PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
					"PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", _
					"PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", _
					"PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", _
					"PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", _
					"PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", _
					"PrintConfiguration.TextPrintInfo.Stamp.Color", _
					"PrintConfiguration.TextPrintInfo.DateStamp.Enable", _
					"PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", _
					"PrintConfiguration.TextPrintInfo.DateStamp.DateType", _
					"PrintConfiguration.TextPrintInfo.DateStamp.TimeType", _
					"PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", _
					"PrintConfiguration.TextPrintInfo.DateStamp.Position", _
					"PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", _
					"PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", _
					"PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", _
					"PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", _
					"PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", _
					"PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
					"PrintConfiguration.TextPrintInfo.DateStamp.Color", _
					"PrintConfiguration.TextPrintInfo.PageStamp.Enable", _
					"PrintConfiguration.TextPrintInfo.PageStamp.Type", _
					"PrintConfiguration.TextPrintInfo.PageStamp.StartPage", _
					"PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", _
					"PrintConfiguration.TextPrintInfo.PageStamp.Position", _
					"PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", _
					"PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", _
					"PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", _
					"PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", _
					"PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", _
					"PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
					"PrintConfiguration.TextPrintInfo.PageStamp.Color", _
					"PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
					"PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", _
					"PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
					"SendConfiguration.NotificationMode.Notification", _
					"SendConfiguration.NotificationMode.EmailMode.ToInfo", _
					"SendConfiguration.EmailInfo.SubjectNo", _
					"SendConfiguration.EmailInfo.ContentsNo", _
					"FaxConfiguration.FaxSendMode.FCode", _
					"FaxConfiguration.FaxSendMode.TxSUB", _
					"FaxConfiguration.FaxSendMode.PasswordSend", _
					"FaxConfiguration.FaxSendMode.TxPWD", _
					"FaxConfiguration.FaxSendMode.Timer.Enable", _
					"FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", _
					"FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
					"SendConfiguration.AddressInfo.WebDavMode.User", _
					"SendConfiguration.AddressInfo.WebDavMode.Password", _
					"SendConfiguration.AddressInfo.WebDavMode.Folder", _
					"SendConfiguration.AddressInfo.WebDavMode.Address", _
					"SendConfiguration.AddressInfo.WebDavMode.PortNo", _
					"SendConfiguration.AddressInfo.WebDavMode.Proxy", _
					"SendConfiguration.AddressInfo.WebDavMode.Ssl", _
					"FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
					"FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
					"JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", _
					"ScanConfiguration.PageUnit", _
					"PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", _
					"PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", _
					"ScanConfiguration.SearchablePdf.Enable", _
					"ScanConfiguration.SearchablePdf.SelectLanguage", _
					"ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", _
					"ScanConfiguration.OutlinePdf", _
					"SendConfiguration.EmailInfo.AttachmentFileSetting", _
					"ScanConfiguration.Pdf_A", _
					"ScanConfiguration.LinearizedPdf", _
					"ScanConfiguration.OfficeOpenXml.OcrEnable", _
					"ScanConfiguration.OfficeOpenXml.SelectLanguage", _
					"ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", _
					"ScanConfiguration.WhitePaperRemoval", _
					"ScanConfiguration.FaxResolution.Type", _
					"ScanConfiguration.ThinPaperOriginMode", _
					"ScanConfiguration.DespeckleOriginMode", _
					"ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", _
					"ScanConfiguration.OfficeOpenXml.OutputType", _
					"ScanConfiguration.SignatureSetting.Signature", _
					"ScanConfiguration.SignatureSetting.EncryptionLevel" _
				}

			Dim i As Integer
			' Walks the path array by index so that the last column can be recognised.
			For i = 0 To strEntryDataFormat.Length - 1
				strData = strEntryDataFormat(i)

				' Each path is handed with this object to CDataUtility.GetValueByPath, and the
				' returned value is appended as the column text.
				strbufPackageData.Append(CDataUtility.GetValueByPath(Me, strData))
				' A tab goes between columns but not after the last one, matching the header
				' layout.
				If i <> strEntryDataFormat.Length - 1 Then
					strbufPackageData.Append(vbTab)
				End If
			Next i

			Return strbufPackageData.ToString

		End Function

		''' <summary>S/Mime送信先証明書リスト出力用文字列生成(ヘッダレコード)</summary>
		Public Shared Function GetSmimePackageHeader() As String
			' Header for the certificate export; its four columns match GetSmimePackageDataRecord.
			Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
		End Function

		''' <summary>S/Mime送信先証明書リスト出力用文字列生成(データレコード)</summary>
		''' <returns></returns>
		Public Function GetSmimePackageDataRecord() As String

			Dim strCertData As String
			strCertData = Me.SendConfiguration.AddressInfo.CertificationData
			Dim intCount As Integer = 0

			If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
				' Two characters of certificate text count as one unit, so 8 characters give 4.
				' Convert.ToInt32 rounds a half to the nearest even number, so 7 characters give 4
				' and 5 give 2. Nothing leaves the count at 0.
				intCount = Convert.ToInt32((strCertData.Length / 2))
			End If

			' The row starts with the fixed type ProgramKey and this key's number, followed by the
			' count and the certificate text converted by CDataUtility.ConvertHexDataToMimeData.
			Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & intCount & vbTab & CDataUtility.ConvertHexDataToMimeData(strCertData)

		End Function
#End Region

	End Class
End Namespace
