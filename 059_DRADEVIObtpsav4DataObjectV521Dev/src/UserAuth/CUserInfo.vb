' Models one user of the device's user-authentication feature as three parts (settings, counter,
' authentication data) plus an edit-state flag, a counter-clear flag and a display flag. Besides
' copying and comparing, it flattens a user into tab-separated text rows whose column order is
' fixed by two shared name lists filled once in the shared constructor. GetPackageHeader pairs
' with GetPackageDataRecord, and GetAuthDataPackageHeader pairs with GetAuthDataPackageDataRecord.
' HasAuthData checks that stored authentication data has the half-length expected for a device
' type. CUserInfoCollection holds many users and rolls the per-user edit and error checks up
' across the list.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth
	''' <summary>
	''' Serialized as XML type UserInfo. A new object starts with default parts and the edit flag
	''' NotRegistered, so it is neither an entry nor an error. The counter-clear flag is kept as
	''' Boolean text ("False" at start) so that it serializes as a string.
	''' </summary>
	<XmlType(TypeName:="UserInfo")>
	Public Class CUserInfo
		''' <summary>ユーザー認証ユーザー設定</summary>
		Private myAuthUserSetting As New CAuthUserSetting
		''' <summary>ユーザー認証カウンター</summary>
		Private myAuthCounter As New CAuthCounter
		''' <summary>ユーザー認証データ</summary>
		Private myUserAuthData As New CUserAuthData
		''' <summary>編集状態</summary>
		Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
		''' <summary>カウンタークリアフラグ</summary>
		Private myExecuteCounterClear As String = False.ToString
		''' <summary>画面に表示するフラグ</summary>
		Private myIsDisplay As Boolean = True

		'---------------------------------------------------------------------
		' property 
		'---------------------------------------------------------------------
		''' <summary>ユーザー認証ユーザー設定へアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property AuthUserSetting() As CAuthUserSetting
			Get
				Return myAuthUserSetting
			End Get
			Set(ByVal Value As CAuthUserSetting)
				myAuthUserSetting = Value
			End Set
		End Property
		''' <summary>ユーザー認証カウンターへアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property AuthCounter() As CAuthCounter
			Get
				Return myAuthCounter
			End Get
			Set(ByVal Value As CAuthCounter)
				myAuthCounter = Value
			End Set
		End Property
		''' <summary>ユーザー認証データへアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property UserAuthData() As CUserAuthData
			Get
				Return myUserAuthData
			End Get
			Set(ByVal Value As CUserAuthData)
				myUserAuthData = Value
			End Set
		End Property
		''' <summary>内部処理用（編集用）：作成あるいは削除 e.g. 10進から16進への変換、IDとセットで使用</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property EditFlag() As CEnumDefine.EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As CEnumDefine.EEditFlag)
				myEditFlag = Value
			End Set
		End Property
		''' <summary>ユーザApplication実行時のCounterクリア実行</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property ExecuteCounterClear() As String
			Get
				Return myExecuteCounterClear
			End Get
			Set(ByVal Value As String)
				myExecuteCounterClear = Value
			End Set
		End Property

		'---------------------------------------------------------------------
		' constructer
		'---------------------------------------------------------------------
		Sub New()
		End Sub
		''' <summary>
		''' Each of the three parts goes through its own Copy, and the three flags are assigned
		''' directly. All six values carry over, while Equals looks at only four of them.
		''' </summary>
		Public Function Copy() As CUserInfo
			Dim objInfo As New CUserInfo

			With objInfo
				.AuthUserSetting = Me.AuthUserSetting.Copy()
				.AuthCounter = Me.AuthCounter.Copy()
				.UserAuthData = Me.UserAuthData.Copy()
				.EditFlag = Me.EditFlag
				.ExecuteCounterClear = Me.ExecuteCounterClear
				.IsDisplayValue = Me.IsDisplayValue
			End With

			Return objInfo
		End Function
		''' <summary>
		''' Returns False at the first difference among the three parts (compared by their own
		''' Equals) and the counter-clear text, which is compared case-sensitively, so "True" and
		''' "true" differ. EditFlag and IsDisplayValue are not compared, so users differing only in
		''' edit state or visibility count as equal. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
			With objInfo
				If Not (AuthUserSetting.Equals(.AuthUserSetting)) Then Return False
				If Not (AuthCounter.Equals(.AuthCounter)) Then Return False
				If Not (UserAuthData.Equals(.UserAuthData)) Then Return False
				If Not (ExecuteCounterClear.Equals(.ExecuteCounterClear)) Then Return False
			End With
			Return True
		End Function

		'---------------------------------------------------------------------
		' public 
		'---------------------------------------------------------------------
		Public Sub SetDefault()
			' Resets the settings and counter parts and the flags; myUserAuthData is left
			' untouched, so stored authentication data survives a reset.
			myAuthUserSetting.SetDefault()
			myAuthCounter.SetDefault()
			myEditFlag = CEnumDefine.EEditFlag.NotRegistered
			myExecuteCounterClear = False.ToString
			myIsDisplay = True
		End Sub
		''' <summary>
		''' True for Registered and for the pending states Modified, Appended and Deleted; every
		''' other flag, including NotRegistered and the error states, gives False.
		''' </summary>
		Public Function IsEntry() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
					Return True
				Case Else
					Return False
			End Select
		End Function
		''' <summary>
		''' Like IsEntry but without Registered, so only a pending change counts.
		''' </summary>
		Public Function IsEdited() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function
		Public Function IsError() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function
		Public Function IsExist() As Boolean
			' False only for flags outside both sets, such as NotRegistered.
			Return IsEntry() Or IsError()
		End Function
		''' <summary>
		''' A Deleted user still counts in IsEntry and IsEdited; IsCardIdDuplicate uses this to skip
		''' removed users.
		''' </summary>
		Public Function IsDeleted() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' XmlIgnore keeps this out of the XML, which carries only the text in ExecuteCounterClear.
		''' CBool accepts "True"/"False" in any case and numeric text, and throws
		''' InvalidCastException on other text. The setter always writes "True" or "False".
		''' </summary>
		<XmlIgnore()>
		Public Property IsExecuteCounterClear() As Boolean
			Get
				Return CBool(Me.myExecuteCounterClear)
			End Get
			Set(ByVal Value As Boolean)
				Me.myExecuteCounterClear = Value.ToString
			End Set
		End Property
		''' <summary>
		''' 表示フラグ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnore()>
		Public Property IsDisplayValue() As Boolean
			Get
				' Not serialized, so after XML deserialization the flag is back to its initial
				' True; among the members here, only Copy carries it between objects.
				Return Me.myIsDisplay
			End Get
			Set(ByVal value As Boolean)
				Me.myIsDisplay = value
			End Set
		End Property
		''' <summary>
		''' パッケージデータ出力
		''' </summary>
		''' <remarks></remarks>
		Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection
		''' <summary>
		''' パッケージデータ出力 認証情報
		''' </summary>
		''' <remarks></remarks>
		Private Shared m_AuthPackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection
		''' <summary>
		''' Runs once before the class is first used. The order here is the column order of the
		''' rows: the 52 names of m_PackageDataName match, position by position, the 52 fields that
		''' GetPackageDataRecord writes, and the 7 auth names match GetAuthDataPackageDataRecord.
		''' Adding, removing or reordering a name needs the same change in the record method.
		''' </summary>
		Shared Sub New()
			m_PackageDataName.Add("AuthNo")
			m_PackageDataName.Add("UserType")
			m_PackageDataName.Add("Address")
			m_PackageDataName.Add("UserName")
			m_PackageDataName.Add("Password")
			m_PackageDataName.Add("ServerName")
			m_PackageDataName.Add("TrackID")
			m_PackageDataName.Add("TrackName")
			m_PackageDataName.Add("EnablePrint")
			m_PackageDataName.Add("EnablePrintSend")
			m_PackageDataName.Add("EnableScan")
			m_PackageDataName.Add("EnableCopy")
			m_PackageDataName.Add("EnableFaxSend")
			m_PackageDataName.Add("EnableBox")
			m_PackageDataName.Add("BoxNumberLimitOn")
			m_PackageDataName.Add("BoxNumberLimit")
			m_PackageDataName.Add("TotalPrintLimitOn")
			m_PackageDataName.Add("TotalPrintLimit")
			m_PackageDataName.Add("BwPrintLimitOn")
			m_PackageDataName.Add("BwPrintPrint")
			m_PackageDataName.Add("BwPrintLimit")
			m_PackageDataName.Add("ColorPrintLimitOn")
			m_PackageDataName.Add("ColorPrintPrint")
			m_PackageDataName.Add("ColorPrintLimit")
			m_PackageDataName.Add("ColorSend")
			m_PackageDataName.Add("EnableReferLevel")
			m_PackageDataName.Add("ReferLevel")
			m_PackageDataName.Add("EnableReferGroup")
			m_PackageDataName.Add("ReferGroupNoList")
			m_PackageDataName.Add("ReferGroupEnableList")
			m_PackageDataName.Add("EnableScanToUsb")
			m_PackageDataName.Add("EnableAddressManualInput")
			m_PackageDataName.Add("IconID")
			m_PackageDataName.Add("EnablePrintColorJobLimit")
			m_PackageDataName.Add("EnableWebBrowser")
			m_PackageDataName.Add("EnableAuthDevice")
			m_PackageDataName.Add("EnableMobilePrint")
			m_PackageDataName.Add("EnableUsbRead")
			m_PackageDataName.Add("AccountStop")
			' CreateConditionAuto and ChangePassFlg are not read from the settings; the record
			' fills them from IsAppend and from whether Password is Nothing.
			m_PackageDataName.Add("CreateConditionAuto")
			m_PackageDataName.Add("ChangePassFlg")
			m_PackageDataName.Add("EnablePrint2")
			m_PackageDataName.Add("EnablePrintSend2")
			m_PackageDataName.Add("EnableScan2")
			m_PackageDataName.Add("EnableCopy2")
			m_PackageDataName.Add("EnableFaxSend2")
			m_PackageDataName.Add("CopyCustomPatternEnable")
			m_PackageDataName.Add("CopyCustomPatternCustomPattern")
			m_PackageDataName.Add("ScanCustomPatternEnable")
			m_PackageDataName.Add("ScanCustomPatternCustomPattern")
			m_PackageDataName.Add("SynchronizedTrack")
			m_PackageDataName.Add("BoxOperation")

			m_AuthPackageDataName.Add("UserNo")
			m_AuthPackageDataName.Add("DeviceAuthMethod")
			m_AuthPackageDataName.Add("CardType")
			m_AuthPackageDataName.Add("AuthDataSize")
			m_AuthPackageDataName.Add("AuthData")
			m_AuthPackageDataName.Add("BiometricAuthDeviceType")
			m_AuthPackageDataName.Add("AuthDataArea")
		End Sub
		''' <summary>
		''' The last name is added without a tab, so names A, B and C give
		''' "A&lt;tab&gt;B&lt;tab&gt;C", with no trailing tab, just like the data rows.
		''' </summary>
		Public Shared Function GetPackageHeader() As String
			Dim str As System.Text.StringBuilder = New Text.StringBuilder

			For index As Integer = 0 To m_PackageDataName.Count - 2
				str.Append(m_PackageDataName.Item(index) + vbTab)
			Next
			str.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

			Return str.ToString
		End Function

		''' <summary>
		''' The same join for the seven authentication-data column names.
		''' </summary>
		Public Shared Function GetAuthDataPackageHeader() As String
			Dim str As System.Text.StringBuilder = New Text.StringBuilder

			For index As Integer = 0 To m_AuthPackageDataName.Count - 2
				str.Append(m_AuthPackageDataName.Item(index) + vbTab)
			Next
			str.Append(m_AuthPackageDataName.Item(m_AuthPackageDataName.Count - 1))

			Return str.ToString
		End Function
		''' <summary>
		''' Most columns are settings values written as they stand. A few are derived: the
		''' reference-group lists are joined with colons, and the custom patterns, SynchronizedTrack
		''' and BoxOperation are blanked or normalized.
		''' </summary>
		Public Overloads Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
			Dim str As System.Text.StringBuilder = New Text.StringBuilder

			str.Append(Me.AuthUserSetting.AuthNo + vbTab)
			str.Append(Me.AuthUserSetting.UserType + vbTab)
			str.Append(Me.AuthUserSetting.Address + vbTab)
			str.Append(Me.AuthUserSetting.UserName + vbTab)
			str.Append(Me.AuthUserSetting.Password + vbTab)
			str.Append(Me.AuthUserSetting.ServerName + vbTab)
			str.Append(Me.AuthUserSetting.TrackID + vbTab)
			str.Append(Me.AuthUserSetting.TrackName + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + vbTab)
			str.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + vbTab)
			str.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + vbTab)
			str.Append(Me.AuthUserSetting.TotalPrint.LimitOn + vbTab)
			str.Append(Me.AuthUserSetting.TotalPrint.Limit + vbTab)
			str.Append(Me.AuthUserSetting.BwPrint.LimitOn + vbTab)
			str.Append(Me.AuthUserSetting.BwPrint.Print + vbTab)
			str.Append(Me.AuthUserSetting.BwPrint.Limit + vbTab)
			str.Append(Me.AuthUserSetting.ColorPrint.LimitOn + vbTab)
			str.Append(Me.AuthUserSetting.ColorPrint.Print + vbTab)
			str.Append(Me.AuthUserSetting.ColorPrint.Limit + vbTab)
			str.Append(Me.AuthUserSetting.ColorSend.Send + vbTab)
			str.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)
			str.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab)
			str.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab)

			' Both colon lists come from the same ReferGroupList, so position i in each describes
			' the same group. The last element gets no colon: groups numbered 1, 2 and 5 give
			' "1:2:5". An empty list gives an empty column, but the tab after it is still written.
			Dim str2 As System.Text.StringBuilder = New Text.StringBuilder
			Dim iCount As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
			Dim i As Integer
			For i = 0 To iCount - 2
				str2.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")
			Next
			If iCount > 0 Then
				str2.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iCount - 1).ReferGroupNo)
			End If
			str.Append(str2.ToString())

			str.Append(vbTab)

			Dim str3 As System.Text.StringBuilder = New Text.StringBuilder
			For i = 0 To iCount - 2
				str3.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable + ":")
			Next
			If iCount > 0 Then
				str3.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iCount - 1).Enable)
			End If
			str.Append(str3.ToString())

			str.Append(vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab)
			str.Append(Me.AuthUserSetting.IconID + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)
			str.Append(Me.AuthUserSetting.AccountStop + vbTab)
			str.Append(IsAppend.ToString() + vbTab)
			' ChangePassFlg is "True" whenever Password is not Nothing, even when it is empty. The
			' Password column above writes Nothing as a blank, so only this column keeps Nothing
			' apart from empty.
			If Me.AuthUserSetting.Password Is Nothing Then
				str.Append(False.ToString)
			Else
				str.Append(True.ToString)
			End If
			str.Append(vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 + vbTab)
			str.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 + vbTab)
			str.Append(Me.AuthUserSetting.CopyCustomPattern.Enable + vbTab)
			' When IsEnable is off, an empty column is written instead, which keeps every later
			' column in its position.
			If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
				str.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern + vbTab)
			Else
				str.Append("" + vbTab)
			End If
			str.Append(Me.AuthUserSetting.ScanCustomPattern.Enable + vbTab)
			If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
				str.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern + vbTab)
			Else
				str.Append("" + vbTab)
			End If
			' IsNullOrEmpty is tested first, so a Nothing value writes "Off" without reaching
			' IsSynchronizedTrack. Otherwise the stored value is written only while
			' IsSynchronizedTrack is True.
			If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Not Me.AuthUserSetting.IsSynchronizedTrack Then
				str.Append("Off" + vbTab)
			Else
				str.Append(Me.AuthUserSetting.SynchronizedTrack + vbTab)
			End If
			' Only two values leave here: empty, Nothing or "Public" give "Public", and any other
			' text gives "Delete". This is the last column, so no tab follows.
			If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
				str.Append("Public")
			Else
				str.Append("Delete")
			End If

			Return str.ToString
		End Function
		' V5.4 E24 新規追加 関数GetAuthDataPackageDataRecord
		'-----------------------------------------------------------------------------------------------------------------------------------
		Public Overloads Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
			' Writes one row in the order of m_AuthPackageDataName, with the caller's device
			' authentication method in the second column and no trailing tab.
			Dim str As System.Text.StringBuilder = New System.Text.StringBuilder
			Dim iIdx As Integer = 0

			' "SecondArea" selects AuthData2, while "FirstArea", any other text or Nothing selects
			' AuthData. Putting the literal first keeps a Nothing area from throwing. The selected
			' string must not be Nothing. Length / 2 is a Double that Convert.ToInt32 rounds half
			' to even, so 16 characters give 8, and 15 or 17 also give 8.
			If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
				iIdx = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
			ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
				iIdx = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
			Else
				iIdx = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
			End If

			str.Append(UserAuthData.AuthNo + vbTab)             ' セットを判別するため、ユーザIDを出力
			str.Append(sDeviceAuthMethod + vbTab)               ' デバイス認証方法を出力
			str.Append(UserAuthData.CardType + vbTab)           ' V5.4 E11_zaqwsx_105 
			str.Append(CStr(iIdx) + vbTab)                      ' V5.1 認証データサイズ出力用
			' Uses the same area choice as the size, so the size and the data columns describe the
			' same string; it is passed through CDataUtility.ConvertHexDataToMimeData before
			' output.
			If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
				str.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)    ' 20170216 E11_zaqwsx_113
			ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
				str.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) + vbTab)   ' 20170216 E11_zaqwsx_113
			Else
				str.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)    ' 20170216 E11_zaqwsx_113
			End If

			str.Append(UserAuthData.BiometricAuthDeviceType) ' V5.4 E24 追加
			str.Append(vbTab)
			str.Append(UserAuthData.AuthDataArea)   ' V5.1 認証データ種別

			Return str.ToString
		End Function

		' V5.1 PRM-P42_P50_NVC-102
		'----------------------------------------------------------------------
		Public Function HasAuthData(ByVal deviceAuthType As AuthDataTypeEnum,
		                            Optional ByVal sBioType As String = "") As Boolean
			' Returns False when UserAuthData is Nothing, when both data strings are Nothing or
			' empty, or when the type is None. Otherwise the half-length must equal the size for
			' the type, and a type not listed in the Select passes once data exists.
			If UserAuthData Is Nothing Then
				Return False
			Else
				If (UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0) AndAlso _
				   (UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0) Then
					Return False
				End If

				If deviceAuthType = AuthDataTypeEnum.None Then
					Return False
				End If

				' V5.4 E24 修正箇所
				'--------------------------------------------------------------------------------------------------------
				Dim iIdx As Integer = 0
				' Unlike GetAuthDataPackageDataRecord, this ignores AuthDataArea: AuthData is
				' measured when it has content, and AuthData2 only otherwise. The check above
				' guarantees AuthData2 is non-empty in that branch; for example, AuthData empty
				' and a 16-character AuthData2 give 8.
				If UserAuthData.AuthData IsNot Nothing AndAlso
				   UserAuthData.AuthData.Length > 0 Then
					iIdx = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
				Else
					iIdx = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
				End If
				'--------------------------------------------------------------------------------------------------------
				Select Case deviceAuthType
					' Expected half-lengths for the non-biometric types are Felica 8, Mifare 4,
					' Hid, HidIClass, MifarePid and LegicPid 16, and Ssfc, FcfGeneral and
					' FcfCampus 272. For example, Felica with 16 characters gives 8 and passes,
					' and with 14 characters gives 7 and fails.
					Case AuthDataTypeEnum.Biometric
						' V5.3 生体認証装置の種類指定
						'---------------------------------------------------------------------------------------------------- 
						If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse
						   UserAuthData.BiometricAuthDeviceType = "" Then
							' This check can modify the object: an empty stored device type is
							' overwritten with sBioType. With the default empty sBioType, the 376
							' rule of the final branch applies.
							UserAuthData.BiometricAuthDeviceType = sBioType
						End If
						' Au102 needs 536; Au101 and every other or empty type need 376.
						If UserAuthData.BiometricAuthDeviceType = "Au101" Then
							' AuthDataSize 188x2(byte)
							'------------------------------------------------------ 
							' 基準を310から376へ変更 20140414
							If iIdx <> 376 Then Return False
						ElseIf UserAuthData.BiometricAuthDeviceType = "Au102" Then
							' AuthDataSize 268x2(byte)
							'------------------------------------------------------ 
							' 基準を486から536へ変更 20140414
							If iIdx <> 536 Then Return False
						Else
							'------------------------------------------------------ 
							' 基準を310から376へ変更 20140414
							If iIdx <> 376 Then Return False
						End If
						'----------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.Felica
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 8 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.Mifare
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 4 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.Hid
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 16 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.HidIClass
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 16 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.MifarePid
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 16 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.LegicPid
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 16 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.Ssfc
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 272 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.FcfGeneral
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 272 Then Return False
						'-----------------------------------------------------------------------------------------------------------
					Case AuthDataTypeEnum.FcfCampus
						' V5.1 L42_006 
						'-----------------------------------------------------------------------------------------------------------
						If iIdx <> 272 Then Return False
						'-----------------------------------------------------------------------------------------------------------
				End Select
				Return True
			End If
		End Function

	End Class

	''' <summary>
	''' A typed list of CUserInfo built on CollectionBase. Through ICopyPastable, it also provides
	''' Clone, GetObjectData, VersionKey and DataCount.
	''' </summary>
	<XmlType(Namespace:="DataObjectV521.Device.UserAuth")>
	Public Class CUserInfoCollection
		Inherits CollectionBase
		Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

		'---------------------------------------------------------------------
		' constructer
		'---------------------------------------------------------------------
		Sub New()
		End Sub

		'---------------------------------------------------------------------
		' public 
		'---------------------------------------------------------------------
		''' <summary>CUserInfoで定義される要素を操作するためのデフォルト・インデクサ。</summary>
		Default Property Item(ByVal index As Integer) As CUserInfo
			Get
				Return CType(List(index), CUserInfo)
			End Get
			Set(ByVal Value As CUserInfo)
				List(index) = Value
			End Set
		End Property
		''' <summary>CUserInfoでCollectionに要素を追加する。</summary>
		Public Function Add(ByVal value As CUserInfo) As Integer
			' Returns the new index. CollectionBase's default validation rejects Nothing with
			' ArgumentNullException.
			Return List.Add(value)
		End Function
		''' <summary></summary>
		Public Function IndexOf(value As CUserInfo) As Integer
			' Matching uses Object.Equals, which CUserInfo does not override (its Equals takes a
			' CUserInfo), so only the same instance is found and a Copy gives -1. Contains and
			' Remove match the same way.
			Return List.IndexOf(value)
		End Function
		''' <summary></summary>
		Public Sub Insert(ByVal index As Integer, value As CUserInfo)
			List.Insert(index, value)
		End Sub
		''' <summary></summary>
		Public Sub Remove(value As CUserInfo)
			' CollectionBase throws ArgumentException when the instance is not in the list.
			List.Remove(value)
		End Sub
		''' <summary></summary>
		Public Function Contains(value As CUserInfo) As Boolean
			Return List.Contains(value)
		End Function
		''' <summary>自身をコピーしてインスタンスを生成する</summary>
		''' <returns>インスタンス　</returns>
		Public Function Copy() As CUserInfoCollection
			' Each user goes through CUserInfo.Copy, and the order is kept.
			Dim collection As New CUserInfoCollection

			For index As Integer = 0 To Count - 1
				collection.Add(Me(index).Copy)
			Next

			Return collection
		End Function
		''' <summary>与えられたインスタンスと自身を比較する</summary>
		''' <param name="objInfo">インスタンス</param>
		''' <returns></returns>
		Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
			' Compares position by position with CUserInfo.Equals, so the same users in another
			' order are unequal, and edit and display flags are ignored.
			If (objInfo Is Nothing) Then
				Return False
			ElseIf (objInfo.Count <> Count) Then
				Return False
			Else
				For index As Integer = 0 To Count - 1
					If (Not objInfo(index).Equals(Me(index))) Then
						Return False
					End If
				Next
			End If

			Return True
		End Function
		''' <summary>ユーザー認証IDをキーとしたインデクサ。</summary>
		''' <remarks>Me.UserAuth[Int32]</remarks>
		Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
			Get
				For index As Integer = 0 To Count - 1
					' Returns the first user whose AuthNo text is numeric and converts to AuthNo,
					' so "007" matches 7. Users with non-numeric or empty AuthNo are skipped, and
					' Nothing is returned when none match.
					If (IsNumeric(Me(index).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me(index).AuthUserSetting.AuthNo) = AuthNo) Then
						Return Me(index)
					End If
				Next

				Return Nothing
			End Get
		End Property
		''' <summary>現時点で登録済みの数を返却する</summary>
		''' <returns>List.Count</returns>
		Public Function GetEntryCount() As Integer
			Dim cnt As Integer = 0

			For index As Integer = 0 To Count - 1
				' Counts only Registered users; unlike IsEntry, users that are Modified, Appended
				' or Deleted are not counted.
				If (Me(index).EditFlag = CEnumDefine.EEditFlag.Registered) Then
					cnt += 1
				End If
			Next

			Return cnt
		End Function
		'-----------------------------------------------------------------------------------------------------------------------------------
		' V4.0 マージテスト test004_1
		'-----------------------------------------------------------------------------------------------------------------------------------
		''' <summary>エラー有無を取得する</summary>
		''' <returns>エラーあり：True エラーなし：False</returns>
		Public Function IsError() As Boolean
			' True as soon as one user is in OnError or OnErrorDuplicate; an empty collection
			' gives False.
			For index As Integer = 0 To Count - 1
				If Me(index).IsError() Then
					Return True
				End If
			Next

			Return False
		End Function
		'-----------------------------------------------------------------------------------------------------------------------------------
		' V4.0 マージテスト test037_18 ユーザー認証機能のユーザー手動追加ダイアログでキャンセルボタンのクリックを行うと編集状態が初期化されない
		'-----------------------------------------------------------------------------------------------------------------------------------
		''' <summary>登録または更新必要な場合にTrueを返却する</summary>
		''' <returns>True/False</returns>
		Public Function IsEdited() As Boolean
			For index As Integer = 0 To Count - 1
				If Me(index).IsEdited Then
					Return True
				End If
			Next

			Return False
		End Function
		'-----------------------------------------------------------------------------------------------------------------------------------
		' V4.0 test033_12 ユーザー認証機能（ISDK対応版）で登録、更新、削除等処理が異常終了した場合例外が発生する
		'-----------------------------------------------------------------------------------------------------------------------------------
		''' <summary>カードＩＤの重複を確認する</summary>
		''' <param name="listIdx">インスタンス内のインデックス</param>
		''' <returns> True / False</returns>
		Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
			' Returns True when CardAuthID is unused and False when it is taken. The user at
			' listIdx and users flagged Deleted are skipped, and only AuthData is compared, not
			' AuthData2. VB string = treats Nothing as empty, so an empty CardAuthID matches users
			' without AuthData.
			For index As Integer = 0 To Count - 1
				If (index = listIdx) Then
					Continue For
				ElseIf (Me(index).IsDeleted) Then
					Continue For
				End If

				If (Me(index).UserAuthData.AuthData = CardAuthID) Then
					Return False
				End If
			Next

			Return True
		End Function
		'-----------------------------------------------------------------------------------------------------------------------------------
		' V4.0 test017_10 非表示のユーザーを表示するを実行するとよくわからない値表示されることがある
		'-----------------------------------------------------------------------------------------------------------------------------------
		''' <summary>ＤｂVer.の取得</summary>
		Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
			Return "DataObjectV521"
		End Function
		''' <summary>シリアライズ処理用</summary>
		Public Function Clone() As Object Implements System.ICloneable.Clone
			' Clone is Copy, so it yields a new collection of copied users.
			Return Me.Copy
		End Function
		''' <summary>逆シリアライズ処理用</summary>
		Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
			' Records only the type in info; no user data is written.
			info.SetType(GetType(CUserInfoCollection))
		End Sub
		'-----------------------------------------------------------------------------------------------------------------------------------
		Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
			Return Count
		End Function
	End Class
End Namespace
