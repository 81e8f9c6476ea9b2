' Holds one program key entry for XML serialization: its number, name, two enable switches kept as
' text, nested job, scan, print, send and fax configurations, a licence reference and an edit
' flag. The constructor applies SetDefault before it creates the licence object. Copy, Equals and
' SetDefault walk the nested configurations through those objects' own members. The status
' functions read only the edit flag, while the WhatIsMy functions map strings held inside
' SendConfiguration and FaxConfiguration to enums.
Option Strict On
Option Explicit On
Option Infer Off

Imports System

Imports DRADEVIO.bt.psa.v3.lib

Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter

Namespace Address
	''' <summary>
	''' プログラムキーのオブジェクトを表す
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Address")> _
	Public Class CProgramKey

#Region "Private Member"
		Private myKeyNo As String = ""
		Private myName As String = ""
		''' <summary>
		''' Kept as text so that it serializes as a string. The constructor sets it to CStr(False),
		''' which is "False", and IsEnableScanSetting converts it to and from Boolean.
		''' </summary>
		Private myEnableScanSetting As String = ""
		Private myEnableCommunicationSetting As String = ""
		Private myJobCommonConfiguration As CJobCommonConfiguration = New CJobCommonConfiguration
		Private myScanConfiguration As CScanConfiguration = New CScanConfiguration
		Private myPrintConfiguration As CPrintConfiguration = New CPrintConfiguration
		Private mySendConfiguration As CSendConfiguration = New CSendConfiguration
		Private myFaxConfiguration As CFaxConfiguration = New CFaxConfiguration
		Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
		''' <summary>
		''' Has no initializer and stays Nothing until the constructor assigns it after SetDefault,
		''' which never touches it.
		''' </summary>
		Private myReferLicence As CReferLicence
#End Region

		Public Const LENGTH_NUMBER As Integer = 3

#Region "Public Property"
		Public Property KeyNo() As String
			Get
				Return myKeyNo
			End Get
			Set(ByVal aValue As String)
				myKeyNo = aValue
			End Set
		End Property

		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal aValue As String)
				myName = aValue
			End Set
		End Property

		Public Property EnableScanSetting() As String
			Get
				Return myEnableScanSetting
			End Get
			Set(ByVal aValue As String)
				myEnableScanSetting = aValue
			End Set
		End Property

		Public Property EnableCommunicationSetting() As String
			Get
				Return myEnableCommunicationSetting
			End Get
			Set(ByVal aValue As String)
				myEnableCommunicationSetting = aValue
			End Set
		End Property

		Public Property JobCommonConfiguration() As CJobCommonConfiguration
			Get
				Return myJobCommonConfiguration
			End Get
			Set(ByVal aValue As CJobCommonConfiguration)
				myJobCommonConfiguration = aValue
			End Set
		End Property

		Public Property ScanConfiguration() As CScanConfiguration
			Get
				Return myScanConfiguration
			End Get
			Set(ByVal aValue As CScanConfiguration)
				myScanConfiguration = aValue
			End Set
		End Property

		Public Property PrintConfiguration() As CPrintConfiguration
			Get
				Return myPrintConfiguration
			End Get
			Set(ByVal aValue As CPrintConfiguration)
				myPrintConfiguration = aValue
			End Set
		End Property

		Public Property SendConfiguration() As CSendConfiguration
			Get
				Return mySendConfiguration
			End Get
			Set(ByVal aValue As CSendConfiguration)
				mySendConfiguration = aValue
			End Set
		End Property

		Public Property FaxConfiguration() As CFaxConfiguration
			Get
				Return myFaxConfiguration
			End Get
			Set(ByVal aValue As CFaxConfiguration)
				myFaxConfiguration = aValue
			End Set
		End Property

		Public Property EditFlag() As EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal aValue As EEditFlag)
				myEditFlag = aValue
			End Set
		End Property

		Public Property ReferLicence() As CReferLicence
			Get
				Return myReferLicence
			End Get
			Set(ByVal aValue As CReferLicence)
				myReferLicence = aValue
			End Set
		End Property
#End Region

#Region "Constructor"
		''' <summary>
		''' Field initializers run before this body, so the nested configurations already exist when
		''' SetDefault(False) resets them. SetDefault does not use myReferLicence, so it can be
		''' created afterwards.
		''' </summary>
		Public Sub New()
			SetDefault(False)
			myReferLicence = New CReferLicence
		End Sub
#End Region

#Region "Public Method"
		''' <summary>
		''' Each nested object comes from its own Copy instead of the source's reference. EditFlag
		''' is copied although Equals ignores it. The new instance is first defaulted by its
		''' constructor and then overwritten.
		''' </summary>
		Public Function Copy() As CProgramKey
			Dim myClone As New CProgramKey
			With myClone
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
				.ReferLicence = Me.ReferLicence.Copy
			End With
			Return myClone
		End Function

		''' <summary>
		''' Returns False at the first differing field. EditFlag is not compared, and objInfo is
		''' read without a Nothing check.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
			With objInfo
				If KeyNo.Equals(.KeyNo) = False Then Return False
				If Name.Equals(.Name) = False Then Return False

				If EnableScanSetting.Equals(.EnableScanSetting) = False Then Return False
				If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False

				If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
				If ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
				If PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
				If SendConfiguration.Equals(.SendConfiguration) = False Then Return False
				If FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
				If ReferLicence.Equals(.ReferLicence) = False Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' 各項目へ既定値を設定するメソッド
		''' </summary>
		''' <param name="_DoInit">キー番号と編集フラグも初期化する場合True</param>
		Public Sub SetDefault(ByVal _DoInit As Boolean)
			If (_DoInit) Then
				myKeyNo = ""
				myEditFlag = EEditFlag.NotRegistered
			End If

			' The nested configurations are reset in place rather than replaced, so references
			' held elsewhere see the reset. ReferLicence is not reset here, unlike in
			' CGroupAbbr.SetDefault.
			myName = ""
			myEnableScanSetting = CStr(False)
			myEnableCommunicationSetting = CStr(False)
			myJobCommonConfiguration.SetDefault()
			myScanConfiguration.SetDefault()
			myPrintConfiguration.SetDefault()
			mySendConfiguration.SetDefault()
			myFaxConfiguration.SetDefault()
		End Sub

		''' <summary>
		''' Excluded from XML and padded like CGroupAbbr.DispGroupAbbrNo: "12" becomes "012", and a
		''' non-numeric KeyNo yields an empty string.
		''' </summary>
		<Xml.Serialization.XmlIgnore()> Public ReadOnly Property DispKeyNo() As String
			Get
				If IsNumeric(myKeyNo) = True Then
					Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
				Else
					Return ""
				End If
			End Get
		End Property

		''' <summary>
		''' Excluded from XML, so only the string form is serialized. CType accepts "True" or
		''' "False" in any case and numeric text ("0" is False), but it throws InvalidCastException
		''' for other text such as "yes".
		''' </summary>
		<Xml.Serialization.XmlIgnore()> Public Property IsEnableCommunicationSetting() As Boolean
			Get
				Return CType(myEnableCommunicationSetting, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				myEnableCommunicationSetting = CStr(Value)
			End Set
		End Property

		<Xml.Serialization.XmlIgnore()> Public Property IsEnableScanSetting() As Boolean
			Get
				Return CType(myEnableScanSetting, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				myEnableScanSetting = CStr(Value)
			End Set
		End Property

		Public Function IsEntry() As Boolean
			Select Case myEditFlag
				Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
					Return True
				Case EEditFlag.Deleted
					Return False
				Case EEditFlag.NotRegistered, EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return False
				Case Else
					Return False
			End Select
		End Function

		Public Function IsEdited() As Boolean
			Select Case myEditFlag
				Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		Public Function IsError() As Boolean
			Select Case myEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' True for Registered, Modified, Appended, OnError and OnErrorDuplicate. Deleted,
		''' NotRegistered and any unlisted flag give False.
		''' </summary>
		Public Function IsExist() As Boolean
			Return (IsEntry() Or IsError())
		End Function

		''' <summary>
		''' 送り先の宛先に応じて定義された宛先種別のフラグを返す
		''' </summary>
		Public Function WhatIsMySendMode() As SendModeType
			' Exact string match on the send configuration's AddressInfo.SendMode. An empty string
			' means NotRegistered, and text that matches no case leaves the Select and returns
			' SendModeType's default value.
			Select Case mySendConfiguration.AddressInfo.SendMode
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
			End Select
		End Function

		''' <summary>
		''' プログラムキーの送信カテゴリーが何であるかを返す
		''' </summary>
		''' <returns>SendGroupType [型,列挙値]</returns>
		Public Function WhatIsMySendGroup() As SendGroupType
			' Reads the category from SendConfiguration rather than from a field of its own.
			' IsSendGroupScan and IsSendGroupFax depend on this mapping, and any text other than
			' "Scan" or "Fax" gives DoNotCare.
			Select Case mySendConfiguration.SendGroup
				Case "Scan"
					Return SendGroupType.Scan
				Case "Fax"
					Return SendGroupType.Fax
				Case Else
					Return SendGroupType.DoNotCare
			End Select
		End Function

		Public Function IsSendGroupScan() As Boolean
			If Me.WhatIsMySendGroup = SendGroupType.Scan Then
				Return True
			Else
				Return False
			End If
		End Function

		Public Function IsSendGroupFax() As Boolean
			If Me.WhatIsMySendGroup = SendGroupType.Fax Then
				Return True
			Else
				Return False
			End If
		End Function

		Public Function WhatIsMyTargetModel() As TargetModelType
			' Model comes from FaxConfiguration.NetworkFaxMode, and any value other than
			' "Monochrome" or "Color" returns TargetModelType's default value.
			Select Case myFaxConfiguration.NetworkFaxMode.Model
				Case "Monochrome"
					Return TargetModelType.Monochrome
				Case "Color"
					Return TargetModelType.Color
			End Select
		End Function
#End Region

	End Class

End Namespace
