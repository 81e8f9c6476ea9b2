' Defines the program key data object, which XML serialization writes under the name ProgramKey.
' It holds a key number, name, enable flags, reference authority and licence, plus five nested
' configuration sections. The constructor and SetDefault bring the sections to their defaults,
' Copy builds a deep copy through each section's Copy, and Equals compares through each section's
' Equals. The enable flags and the authority are stored as strings, with XmlIgnore Boolean
' properties converting to and from them. EditFlag drives the IsEntry, IsEdited, IsError and
' IsExist state checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter

Namespace Address
	''' <summary>
	''' ﾌﾟﾛｸﾞﾗﾑｷｰｶｽﾀﾑ定義クラス
	''' </summary>
	<System.Xml.Serialization.XmlType("ProgramKey")> _
	Public Class CProgramKey

#Region " Constants "

		''' <summary>整数部の文字列長(1～3)</summary>
		Public Const LENGTH_NUMBER As Integer = 3

		''' <summary>ReferAuthorityの文字列</summary>
		Public Const REFERAUTHORITY_ON As String = "On"
		''' <summary>
		''' Besides On, this is the only value the IsEnableReferAuthority setter writes. The getter
		''' treats any text other than On, including this one, as False.
		''' </summary>
		Public Const REFERAUTHORITY_OFF As String = "Off"

#End Region

#Region " 内部変数 "

		Private myKeyNo As String = ""
		Private myName As String = ""
		Private myReferAuthority As String
		Private myEnableScanSetting As String = ""
		Private myEnableCommunicationSetting As String = ""
		''' <summary>
		''' The nested sections are created where they are declared, and that runs before the
		''' constructor body. This is why the constructor's SetDefault call can reset them without a
		''' Nothing check.
		''' </summary>
		Private myJobCommonConfiguration As CJobCommonConfiguration = New CJobCommonConfiguration()
		Private myScanConfiguration As CScanConfiguration = New CScanConfiguration()
		Private myPrintConfiguration As CPrintConfiguration = New CPrintConfiguration()
		Private mySendConfiguration As CSendConfiguration = New CSendConfiguration()
		Private myFaxConfiguration As CFaxConfiguration = New CFaxConfiguration()
		''' <summary>
		''' A new key starts as NotRegistered, which IsEntry, IsEdited, IsError and IsExist all
		''' report as False.
		''' </summary>
		Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
		''' <summary>
		''' Left as Nothing here and created in the constructor after SetDefault. SetDefault never
		''' resets this field or myReferAuthority.
		''' </summary>
		Private myReferLicence As CReferLicence

#End Region

#Region " 公開変数 "

		''' <summary>プログラムキー番号(数字3桁)</summary>
		Public Property KeyNo() As String
			Get
				Return myKeyNo
			End Get
			Set(ByVal value As String)
				myKeyNo = value
			End Set
		End Property

		''' <summary>名称(半角64文字以内)</summary>
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal value As String)
				myName = value
			End Set
		End Property

		''' <summary>参照可能権限 On:On Off:Off</summary>
		' ExpressionListBoxでエラーとなるため、Public Propertyとする。
		Public Property ReferAuthority() As String
			Get
				Return myReferAuthority
			End Get
			Set(ByVal value As String)
				myReferAuthority = value
			End Set
		End Property

		''' <summary>機能スキャン設定の有効／無効 true/false</summary>
		Public Property EnableScanSetting() As String
			Get
				Return myEnableScanSetting
			End Get
			Set(ByVal value As String)
				myEnableScanSetting = value
			End Set
		End Property

		''' <summary>通信設定の有効／無効 true/false</summary>
		Public Property EnableCommunicationSetting() As String
			Get
				Return myEnableCommunicationSetting
			End Get
			Set(ByVal value As String)
				myEnableCommunicationSetting = value
			End Set
		End Property

		''' <summary>ｼﾞｮﾌﾞ共通設定</summary>
		Public Property JobCommonConfiguration() As CJobCommonConfiguration
			Get
				Return myJobCommonConfiguration
			End Get
			Set(ByVal value As CJobCommonConfiguration)
				myJobCommonConfiguration = value
			End Set
		End Property

		''' <summary>スキャン設定</summary>
		Public Property ScanConfiguration() As CScanConfiguration
			Get
				Return myScanConfiguration
			End Get
			Set(ByVal value As CScanConfiguration)
				myScanConfiguration = value
			End Set
		End Property

		''' <summary>プリント設定</summary>
		Public Property PrintConfiguration() As CPrintConfiguration
			Get
				Return myPrintConfiguration
			End Get
			Set(ByVal value As CPrintConfiguration)
				myPrintConfiguration = value
			End Set
		End Property

		''' <summary>センド設定</summary>
		Public Property SendConfiguration() As CSendConfiguration
			Get
				Return mySendConfiguration
			End Get
			Set(ByVal value As CSendConfiguration)
				mySendConfiguration = value
			End Set
		End Property


		''' <summary>ファクス設定</summary>
		Public Property FaxConfiguration() As CFaxConfiguration
			Get
				Return myFaxConfiguration
			End Get
			Set(ByVal value As CFaxConfiguration)
				myFaxConfiguration = value
			End Set
		End Property

		''' <summary>編集フラグ (NotRegistered:未登録,Registered:登録済,Modified:変更,Appended:追加,Deleted:削除)</summary>
		Public Property EditFlag() As EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal value As EEditFlag)
				myEditFlag = value
			End Set
		End Property

		''' <summary>参照可能ログインユーザーグループ</summary>
		Public Property ReferLicence() As CReferLicence
			Get
				Return myReferLicence
			End Get
			Set(ByVal value As CReferLicence)
				myReferLicence = value
			End Set
		End Property
#End Region

		''' <summary>
		''' Passing False leaves KeyNo empty and EditFlag NotRegistered, as set by their
		''' initializers. The reference authority then defaults to On.
		''' </summary>
		Public Sub New()
			SetDefault(False)
			myReferLicence = New CReferLicence()
			myReferAuthority = REFERAUTHORITY_ON
		End Sub

        ''' <summary>
        ''' Strings are assigned directly, while each nested section and ReferLicence is replaced by
        ''' its own Copy, so edits to the copy's sections do not reach this instance. ReferLicence
        ''' must not be Nothing here.
        ''' </summary>
        Public Function Copy() As CProgramKey
            Dim _ProgramKey As New CProgramKey
            With _ProgramKey
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
                .ScanConfiguration = Me.ScanConfiguration.Copy()
                .PrintConfiguration = Me.PrintConfiguration.Copy()
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                .ReferAuthority = Me.ReferAuthority
            End With
            Return _ProgramKey
        End Function

		''' <summary>
		''' Overloads rather than overrides Object.Equals and returns at the first mismatch. KeyNo,
		''' Name and ReferAuthority are compared exactly, the two enable flags ignore case so True
		''' matches true, nested sections use their own Equals, and EditFlag is not compared.
		''' </summary>
		Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
			With objInfo
                If (Me.KeyNo.Equals(.KeyNo) = False) Then Return False						' プログラムキー番号
                If (Me.Name.Equals(.Name) = False) Then Return False							' 名称
                If (Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False) Then Return False						' 機能スキャン設定の有効／無効 true/false
                If (Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False) Then Return False				' 通信設定の有効／無効 true/false
                If (Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False) Then Return False						' ｼﾞｮﾌﾞ共通設定
                If (Me.ScanConfiguration.Equals(.ScanConfiguration) = False) Then Return False			' スキャン設定
                If (Me.PrintConfiguration.Equals(.PrintConfiguration) = False) Then Return False		' プリント設定
                If (Me.SendConfiguration.Equals(.SendConfiguration) = False) Then Return False			' センド設定
                If (Me.FaxConfiguration.Equals(.FaxConfiguration) = False) Then Return False				' ファクス設定 
                If (Me.ReferLicence.Equals(.ReferLicence) = False) Then Return False			' 参照可能ログインユーザーグループ
                If (Me.ReferAuthority.Equals(.ReferAuthority) = False) Then Return False			' 参照可能権限 On:On Off:Off
            End With
            Return True
        End Function

		''' <summary>
		''' ﾌﾟﾛｸﾞﾗﾑキー定義設定初期化
		''' </summary>
		Public Sub SetDefault(ByVal _DoInit As Boolean)
			' Only a full reset (True) clears the key number and the edit state. The constructor
			' passes False.
			If _DoInit = True Then
				myKeyNo = ""
				myEditFlag = EEditFlag.NotRegistered   ' 編集状態なし
			End If
			myName = ""							' 名称
			' Assigning a Boolean to this String field stores the text False. IsEnableScanSetting
			' later converts that back to False, and Equals matches it against false.
			myEnableScanSetting = False						' 機能スキャン設定の有効／無効 true/false
			myEnableCommunicationSetting = False				' 通信設定の有効／無効 true/false
			myJobCommonConfiguration.SetDefault()						' ｼﾞｮﾌﾞ共通設定

			myScanConfiguration.SetDefault()			' スキャン設定
			mySendConfiguration.SetDefault()			' センド設定
			myFaxConfiguration.SetDefault()				' ファクス設定
			myPrintConfiguration.SetDefault()		' プリント設定

		End Sub


		''' <summary>
		''' プログラムキー番号(3桁表示：登録以外で使用)
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property DispKeyNo() As String
			Get
				' PadLeft only widens, so 7 becomes 007 and 1234 stays 1234. A non-numeric or
				' empty key gives an empty string.
				If IsNumeric(myKeyNo) = True Then
					Return myKeyNo.PadLeft(3, "0"c)
				Else
					Return ""
				End If
			End Get
		End Property

		''' <summary>
		''' 通信設定の有効／無効真偽プロパティ
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableCommunicationSetting() As Boolean
			Get
				' Converts the stored text to Boolean, so True or false convert, but text such as
				' an empty string raises InvalidCastException. The setter stores True or False.
				Return myEnableCommunicationSetting
			End Get
			Set(ByVal Value As Boolean)
				myEnableCommunicationSetting = Value
			End Set
		End Property

		''' <summary>
		''' スキャン設定の有効／無効真偽プロパティ
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableScanSetting() As Boolean
			Get
				' Uses the same string-to-Boolean conversion, and the same failure on non-Boolean
				' text, for the scan flag.
				Return myEnableScanSetting
			End Get
			Set(ByVal Value As Boolean)
				myEnableScanSetting = Value
			End Set
		End Property

		''' <summary>
		''' 登録状態真偽を返す
		''' </summary>
		Public Function IsEntry() As Boolean
			' Deleted, and every flag not listed here, such as NotRegistered or the error flags,
			' counts as not registered.
			Select Case myEditFlag
				Case EEditFlag.Modified
					Return True
				Case EEditFlag.Deleted
					Return False
				Case EEditFlag.Appended
					Return True
				Case EEditFlag.Registered
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' 編集状態真偽を返す
		''' </summary>
		Public Function IsEdited() As Boolean
			' Deleted counts as edited even though IsEntry reports it as not registered, so a
			' Deleted key is edited but not an entry. Registered and NotRegistered are not edited.
			Select Case myEditFlag
				Case EEditFlag.Modified
					Return True
				Case EEditFlag.Appended
					Return True
				Case EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' エラー状態真偽を返す
		''' </summary>
		Public Function IsError() As Boolean

			' The two error flags are both False in IsEntry, so IsExist has to test them
			' separately.
			Select Case myEditFlag
				Case EEditFlag.OnError
					Return True
				Case EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select

		End Function

        ''' <summary>
        ''' インスタンス存在状態真偽プロパティを返す
        ''' </summary>
        Public Function IsExist() As Boolean
            ' A key exists when it is registered, modified or appended, or is in either error
            ' state. NotRegistered and Deleted keys do not exist. Or evaluates both checks, and
            ' neither has side effects.
            Return (Me.IsEntry) Or (Me.IsError)
        End Function

		''' <summary>
		''' 参照可能権限が"On"の場合trueを返す
		''' </summary>
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableReferAuthority() As Boolean
			Get
				' Any value other than On, including Nothing, gives False.
				If myReferAuthority = REFERAUTHORITY_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Writing through this property always reduces the stored text to exactly On or
				' Off.
				If Value = True Then
					myReferAuthority = REFERAUTHORITY_ON
				Else
					myReferAuthority = REFERAUTHORITY_OFF
				End If
			End Set
		End Property

    End Class

    ' CProgramKey
End Namespace
