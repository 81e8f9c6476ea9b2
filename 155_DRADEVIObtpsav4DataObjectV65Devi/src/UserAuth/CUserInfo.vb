' Holds one user's authentication record for DataObject 65 and turns it into tab-separated text
' rows. CUserInfo combines a user setting, a counter and card or biometric data, and its edit flag
' records whether the record is registered, edited, deleted or in error. The shared column-name
' lists built in the static constructor give the header rows, and GetPackageDataRecord and
' GetAuthDataPackageDataRecord emit the matching data rows with fields in the same order.
' CUserInfoCollection keeps these records in order, copies and compares them item by item, and
' searches them by number or card data. CActiveDirectoryDomainInfo is a separate three-string
' value object with its own copy and compare.
Imports System
Imports System.Xml.Serialization
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting

Namespace UserAuth

	''' <summary>
	''' ユーザ認証設定情報for DataObject 65
	''' </summary>
	<XmlType("UserInfo")> _
	Public Class CUserInfo


		''' <summary>ユーザー認証に係る設定を保持します。</summary>
		Private myAuthUserSetting As CAuthUserSetting
		''' <summary>カウンター情報を保持します。</summary>
		Private myAuthCounter As CAuthCounter
		''' <summary>ユーザー認証に係る設定を保持します。</summary>
		Private myUserAuthData As CUserAuthData


		''' <summary>情報の状態を示すフラグ</summary>
		Private myEditFlag As EEditFlag

        ''' <summary>カウンタークリア実行フラグ</summary>
		Private myExecuteCounterClear As String

		''' <summary>情報の状態を示すフラグ</summary>
		Private myIsDisplay As Boolean = True

		''' <summary>ユーザー認証に係る設定を保持します。</summary>
		Public Property AuthUserSetting() As CAuthUserSetting
			Get
				Return myAuthUserSetting
			End Get
			Set(ByVal Value As CAuthUserSetting)
				myAuthUserSetting = Value
			End Set
		End Property

		''' <summary>カウンター情報を保持します。</summary>
		Public Property AuthCounter() As CAuthCounter
			Get
				Return myAuthCounter
			End Get
			Set(ByVal Value As CAuthCounter)
				myAuthCounter = Value
			End Set
		End Property

		''' <summary>ユーザー認証に係る設定を保持します。</summary>
		Public Property UserAuthData() As CUserAuthData
			Get
				Return myUserAuthData
			End Get
			Set(ByVal Value As CUserAuthData)
				myUserAuthData = Value
			End Set
		End Property

		''' <summary>情報の状態を示すフラグ</summary>
		Public Property EditFlag() As EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As EEditFlag)
				myEditFlag = Value
			End Set
		End Property


        ''' <summary>カウンタークリア実行フラグ</summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
			' 実体の生成
			myAuthUserSetting = New CAuthUserSetting
			' Each part is created here, so a new instance never exposes Nothing for these three
			' properties, and Copy, Equals and the row builders can dereference them directly.
			myAuthCounter = New CAuthCounter
			myUserAuthData = New CUserAuthData

			' フラグの初期化
			myEditFlag = EEditFlag.NotRegistered
            ' The counter-clear field is a String, so assigning False stores its text form
            ' "False"; IsExecuteCounterClear converts that text back to a Boolean.
            myExecuteCounterClear = False

		End Sub

		''' <summary>
		''' オブジェクトの複製を行います。
		''' </summary>
		''' <returns>複製されたインスタンス</returns>
		Public Function Copy() As CUserInfo
			' The new instance is built by the constructor, then each part is overwritten with
			' that part's own Copy, so the result shares no child objects with this one.
			Dim tmpObj As CUserInfo

			' オブジェクトの複製
			tmpObj = New CUserInfo
			With tmpObj
				.AuthUserSetting = Me.AuthUserSetting.Copy
				.AuthCounter = Me.AuthCounter.Copy
				.UserAuthData = Me.UserAuthData.Copy
				' The state flags are plain values and are copied directly; IsDisplayValue is
				' XML-ignored, so copying it here is the only way it reaches the duplicate.
				.EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue

			End With

			' Assigning the function name sets the return value; clearing tmpObj afterwards does
			' not affect the object already returned.
			Copy = tmpObj

			' オブジェクトの解放
			tmpObj = Nothing

		End Function

		''' <summary>
		''' オブジェクトの比較を行います。
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean

			' The argument is dereferenced at once, so the caller must pass a non-null instance.
			With objInfo

				' Checks stop at the first difference; EditFlag and IsDisplayValue are not
				' compared, so two records that differ only in edit state or visibility count as
				' equal.
				If Me.AuthUserSetting.Equals(.AuthUserSetting) = False Then Return False
				If Me.AuthCounter.Equals(.AuthCounter) = False Then Return False
				If Me.UserAuthData.Equals(.UserAuthData) = False Then Return False
                ' String.Equals is ordinal and case-sensitive, so "False" and "false" differ here
                ' even though both convert to the same Boolean.
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False

			End With

			Return True

		End Function

		''' <summary>
		''' インスタンスを初期化します。
		''' </summary>
		Public Sub SetDefault()

			' インスタンスの初期化
			myAuthUserSetting.SetDefault()
			' Only the user setting and the counter are reset; UserAuthData keeps its current card
			' or biometric data.
			myAuthCounter.SetDefault()

			' フラグの初期化
			myEditFlag = EEditFlag.NotRegistered
            ' Stores "False" as text, as the constructor does, so a reset record serializes the
            ' same counter-clear value as a new one.
            myExecuteCounterClear = False

			' A reset record becomes visible again, matching the field's initial value.
			myIsDisplay = True

		End Sub

		''' <summary>
		''' 現在保持している情報が履歴として登録されているかを返します。
		''' </summary>
		Public Function IsEntry() As Boolean

			' A record counts as present on the device when it is registered or carries a pending
			' change; NotRegistered and the error states fall through to False.
			Select Case myEditFlag

            ' Registered is included here but not in IsEdited, so an unchanged registered record
            ' is an entry without being edited.
            Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' 現在保持している情報が編集されているかを返します。
		''' </summary>
		Public Function IsEdited() As Boolean

			Select Case myEditFlag

            ' Only pending changes count as edits; a Deleted record is still edited because the
            ' deletion is not yet applied.
            Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
					Return True

				Case Else
					Return False

			End Select

		End Function

		''' <summary>
		''' True for both error states, including the duplicate error, regardless of any other data
		''' in the record.
		''' </summary>
		Public Function IsError() As Boolean

			Select Case myEditFlag

            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True

				Case Else
					Return False

			End Select

		End Function

		Public Function IsExist() As Boolean
			' A record exists if it is an entry or in error, so only NotRegistered and any flag
			' value not named in those two lists give False.
			Return IsEntry() Or IsError()
		End Function

		''' <summary>
		''' インスタンスが削除されているかを返します。
		''' </summary>
		Public Function IsDeleted() As Boolean

			Select Case myEditFlag

                ' Only the Deleted flag qualifies; every other state, including errors, falls
                ' through to False.
                Case EEditFlag.Deleted
                    Return True

            End Select

            Return False

        End Function


        ''' <summary>
        ''' Hidden from XML so the record is serialized only through the string property
        ''' ExecuteCounterClear and not twice.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' The stored text is converted to Boolean on read, so "True" or "False" round-trip
                ' through this Boolean view.
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = value
            End Set
        End Property


        ''' <summary>
        ''' Not serialized, so a record read back from XML gets the field's initial value True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#Region "IDU用"
		''' <summary>
		''' Column names for the user row, in the exact order GetPackageDataRecord appends its 56
		''' fields.
		''' </summary>
		Private Shared m_PackageDataName As StringCollection
		''' <summary>
		''' Column names for the authentication-data row, in the order GetAuthDataPackageDataRecord
		''' appends its seven fields.
		''' </summary>
		Private Shared m_AuthPackageDataName As StringCollection

		''' <summary>
		''' The shared constructor runs once before the shared lists are first used, so both header
		''' functions always see fully built lists.
		''' </summary>
		Shared Sub New()
			m_PackageDataName = New StringCollection
            ' The first column is named AuthNo and is filled from AuthUserSetting.AuthNo;
            ' inserting or moving a name here shifts every later column, so the record builder
            ' must change in step.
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
            ' This column and the next are filled from the IsAppend argument and from whether a
            ' password is set, not from stored settings.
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
            m_PackageDataName.Add("EnableFileUpload")
            m_PackageDataName.Add("EnableFileDownload")
            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")

            m_AuthPackageDataName = New StringCollection
            ' The first auth column is named UserNo but the row builder fills it from
            ' UserAuthData.AuthNo.
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
			m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")	' #3308対応

		End Sub

		''' <summary>
		''' Joins the names with tabs and no trailing tab: the loop adds every name but the last
		''' with a tab, and the last is appended bare, giving a row such as
		''' "AuthNo&lt;TAB&gt;UserType&lt;TAB&gt;...&lt;TAB&gt;EmpowermentAuthorityBoxAdmin".
		''' </summary>
		Public Shared Function GetPackageHeader() As String

			Dim sb As StringBuilder = New StringBuilder

			' The loop stops one short of the end so the final name gets no trailing separator;
			' this relies on the list never being empty.
			For ii As Integer = 0 To m_PackageDataName.Count - 2
				sb.Append(m_PackageDataName(ii) & vbTab)
			Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))

			Return sb.ToString

		End Function

		''' <summary>
		''' Builds the tab-joined header for the authentication-data row the same way, with no
		''' trailing tab.
		''' </summary>
		Public Shared Function GetAuthDataPackageHeader() As String

			Dim sb As StringBuilder = New StringBuilder

			For ii As Integer = 0 To m_AuthPackageDataName.Count - 2
				sb.Append(m_AuthPackageDataName(ii) & vbTab)
			Next
			sb.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

			Return sb.ToString

		End Function

        ''' <summary>
        ''' Builds one tab-separated row of 56 fields, one per name in the user header list and in
        ''' the same order; every field but the last is followed by a tab, even when empty, so
        ''' column positions stay aligned.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String


            Dim sb As StringBuilder = New StringBuilder

            ' Each value is concatenated with &, so non-string values are written in their text
            ' form and a Nothing string yields an empty field.
            sb.Append(Me.AuthUserSetting.AuthNo & vbTab)


            sb.Append(Me.AuthUserSetting.UserType & vbTab)
            sb.Append(Me.AuthUserSetting.Address & vbTab)
            sb.Append(Me.AuthUserSetting.UserName & vbTab)
            sb.Append(Me.AuthUserSetting.Password & vbTab)
            sb.Append(Me.AuthUserSetting.ServerName & vbTab)
            sb.Append(Me.AuthUserSetting.TrackID & vbTab)
            sb.Append(Me.AuthUserSetting.TrackName & vbTab)

            ' The six basic function permissions come next, matching EnablePrint through EnableBox
            ' in the header.
            With Me.AuthUserSetting.FunctionLimit
                sb.Append(.EnablePrint & vbTab)
                sb.Append(.EnablePrintSend & vbTab)
                sb.Append(.EnableScan & vbTab)
                sb.Append(.EnableCopy & vbTab)
                sb.Append(.EnableFaxSend & vbTab)
                sb.Append(.EnableBox & vbTab)
            End With

            ' Each limit block writes its switch before its value, for example LimitOn then Limit,
            ' matching the paired header names.
            With Me.AuthUserSetting.BoxNumberLimit
                sb.Append(.LimitOn & vbTab)
                sb.Append(.Limit & vbTab)
            End With


            With Me.AuthUserSetting.TotalPrint
                sb.Append(.LimitOn & vbTab)
                sb.Append(.Limit & vbTab)
            End With

            ' The black-and-white and colour blocks write three fields each: switch, print
            ' setting, then limit.
            With Me.AuthUserSetting.BwPrint
                sb.Append(.LimitOn & vbTab)
                sb.Append(.Print & vbTab)
                sb.Append(.Limit & vbTab)
            End With

            With Me.AuthUserSetting.ColorPrint
                sb.Append(.LimitOn & vbTab)
                sb.Append(.Print & vbTab)
                sb.Append(.Limit & vbTab)
            End With

            With Me.AuthUserSetting.ColorSend
                sb.Append(.Send & vbTab)
            End With

            With Me.AuthUserSetting.ReferLicence.ReferLevelSetting
                sb.Append(.EnableReferLevel & vbTab)
                sb.Append(.ReferLevel & vbTab)
            End With

            With Me.AuthUserSetting.ReferLicence.ReferGroupSetting
                sb.Append(.EnableReferGroup & vbTab)
            End With

            ' The reference groups fill two columns: group numbers joined by colons, then their
            ' enable values joined by colons in the same order.
            Dim SbReferEnable As StringBuilder

            Dim sbList As New System.Text.StringBuilder()

            ' For groups numbered 1, 3 and 5 the first column becomes "1:3:5"; with no groups both
            ' columns are empty but each still ends with a tab.
            Dim refgroupcount As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count


            ' As in the header functions, all but the last item get a separator and the last is
            ' appended alone, so no trailing colon appears.
            For group_counter As Integer = 0 To refgroupcount - 2
                sbList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(group_counter).ReferGroupNo & ":")
            Next

            ' The guard skips the final append when the list is empty, where index refgroupcount -
            ' 1 would be -1.
            If (refgroupcount > 0) Then
                sbList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(refgroupcount - 1).ReferGroupNo)
            End If

            sb.Append(sbList.ToString())
            sb.Append(vbTab)

            SbReferEnable = New StringBuilder()
            ' The enable list walks the same indices as the number list, so the nth enable value
            ' lines up with the nth group number.
            For group_count As Integer = 0 To refgroupcount - 2
                SbReferEnable.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(group_count).Enable & ":")
            Next

            If refgroupcount > 0 Then
                SbReferEnable.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(refgroupcount - 1).Enable)
            End If

            sb.Append(SbReferEnable.ToString())
            sb.Append(vbTab)

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)

            sb.Append(Me.AuthUserSetting.IconID & vbTab)


            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)


            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)


            sb.Append(Me.AuthUserSetting.AccountStop & vbTab)


            ' The caller's IsAppend flag fills the CreateConditionAuto column as "True" or
            ' "False".
            sb.Append(IsAppend.ToString() & vbTab)


            ' The ChangePassFlg column is "True" whenever a password string is present, even an
            ' empty one; only Nothing gives "False".
            If (Me.AuthUserSetting.Password Is Nothing) Then
                sb.Append(Boolean.FalseString)
            Else
                sb.Append(Boolean.TrueString)
            End If

            sb.Append(vbTab)


            ' The second set of function permissions follows, in the same order as the first set.
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)


            sb.Append(Me.AuthUserSetting.CopyCustomPattern.Enable & vbTab)

            ' When the copy custom pattern is off, an empty field is written with its tab, so the
            ' pattern column still exists.
            If (Me.AuthUserSetting.CopyCustomPattern.IsEnable) Then
                sb.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If

            sb.Append(Me.AuthUserSetting.ScanCustomPattern.Enable & vbTab)

            ' The scan custom pattern follows the same rule: its value only when enabled,
            ' otherwise an empty field.
            If (Me.AuthUserSetting.ScanCustomPattern.IsEnable) Then
                sb.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If

            ' Writes "Off" when the track value is empty or synchronisation is off; otherwise the
            ' stored track text is written.
            If (String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse (Not Me.AuthUserSetting.IsSynchronizedTrack)) Then
                sb.Append("Off" & vbTab)
            Else
                sb.Append(Me.AuthUserSetting.SynchronizedTrack & vbTab)
            End If

            ' Only empty or "Public" map to "Public"; any other stored value, whatever its text,
            ' is written as "Delete".
            If (String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public") Then
                sb.Append("Public" & vbTab)
            Else
                sb.Append("Delete" & vbTab)
            End If

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload & vbTab)

            sb.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload & vbTab)

            ' The last field, BoxAdmin, has no tab after it, ending the row as the header ends.
            With Me.AuthUserSetting.EmpowermentAuthority
                sb.Append(.Admin & vbTab)
                sb.Append(.BoxAdmin)
            End With

            Return sb.ToString

        End Function	'終了

		''' <summary>
		''' Builds one tab-separated row of seven fields matching the authentication header; the
		''' device method comes from the caller rather than from the stored data.
		''' </summary>
		Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String                   ' #3308対応

			Dim sb As StringBuilder = New StringBuilder
			Dim size As Integer

			' The size is the byte count of the chosen data. For card type "ExtraCardType_117" it
			' is the character count; for other types it is half the character count, two
			' characters per byte. A 16-character value gives 8.
			size = 0
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    ' String.Equals on a literal is case-sensitive, so only the exact text
                    ' "FirstArea" or "SecondArea" selects an area; any other value, including
                    ' Nothing, falls to the last branch and uses AuthData.
                    size = Convert.ToInt32(UserAuthData.AuthData.Length)
                Else
                    ' Length / 2 is floating-point division and Convert.ToInt32 rounds halves to
                    ' even, so a 5-character value gives 2 and a 7-character value gives 4.
                    size = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    size = Convert.ToInt32(UserAuthData.AuthData2.Length)
                Else
                    size = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    size = Convert.ToInt32(UserAuthData.AuthData.Length)
                Else
                    size = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                End If
            End If


            ' The data field must come from the same area and card-type choice as the size above,
            ' or the written size would describe different data.
            sb.Append(UserAuthData.AuthNo & vbTab)
            sb.Append(sDeviceAuthMethod & vbTab)
            sb.Append(UserAuthData.CardType & vbTab)
            sb.Append(size & vbTab)
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    ' Card type "ExtraCardType_117" passes the data to the non-hex converter,
                    ' while every other type passes through the hex converter; the same choice
                    ' decides the size above.
                    sb.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) & vbTab)
                Else
                    sb.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sb.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData2) & vbTab)
                Else
                    sb.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) & vbTab)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sb.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) & vbTab)
                Else
                    sb.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
                End If
            End If
            ' The biometric device type and the data area close the row, with a tab between them
            ' and none after the area.
            sb.Append(UserAuthData.BiometricAuthDeviceType)
            sb.Append(vbTab)
            sb.Append(UserAuthData.AuthDataArea)                                              ' #3308対応

			Return sb.ToString

		End Function

		''' <summary>
		''' Tests whether the stored authentication data fits the given device type. It needs data
		''' in at least one of the two areas and a type other than None, and its byte count must
		''' match the fixed size listed for that type. The Biometric case can also write a default
		''' device type into the record.
		''' </summary>
		Public Function HasAuthData(ByVal deviceAuthType As AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean

			If UserAuthData Is Nothing Then Return False

            ' Data is missing only when both AuthData and AuthData2 are Nothing or empty; either
            ' one is enough to go on.
            If (UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0) Then
                If (UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0) Then
                    Return False
                End If

			End If

			If (deviceAuthType = AuthDataTypeEnum.None) Then Return False

            Dim nSize As Integer = 0
            ' The size is taken from AuthData whenever it has content and from AuthData2 only as a
            ' fallback; AuthDataArea is not consulted here, unlike in the row builder.
            If Not UserAuthData.AuthData Is Nothing AndAlso UserAuthData.AuthData.Length > 0 Then
                ' Every card type is counted at two characters per byte here, with the same
                ' round-half-to-even rule; for example 752 characters give 376.
                nSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            Else
                nSize = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
            End If

            Select Case (deviceAuthType)
                Case AuthDataTypeEnum.Biometric
                    ' This writes into the record: an empty device type is replaced by sBioType,
                    ' so the value persists after the call.
                    If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                        UserAuthData.BiometricAuthDeviceType = sBioType
                    End If

                    ' Au101 and any unlisted device type must have a size of 376, and Au102 must
                    ' have 536; any other size returns False.
                    If UserAuthData.BiometricAuthDeviceType = "Au101" Then              '仮規定
                        If nSize <> 376 Then Return False
                    ElseIf UserAuthData.BiometricAuthDeviceType = "Au102" Then          '仮規定
                        If nSize <> 536 Then Return False
                    Else
                        If nSize <> 376 Then Return False
                    End If
                ' Each card type has its own fixed size; for example Felica needs 8 bytes, so
                ' AuthData of 16 characters passes.
                Case AuthDataTypeEnum.Felica
                    If nSize <> 8 Then Return False
                Case AuthDataTypeEnum.Mifare
                    If nSize <> 4 Then Return False
                Case AuthDataTypeEnum.Hid
                    If nSize <> 16 Then Return False
                Case AuthDataTypeEnum.HidIClass
                    If nSize <> 16 Then Return False
                Case AuthDataTypeEnum.MifarePid
                    If nSize <> 16 Then Return False
                Case AuthDataTypeEnum.LegicPid
                    If nSize <> 16 Then Return False
                Case AuthDataTypeEnum.Ssfc
                    If nSize <> 272 Then Return False
                Case AuthDataTypeEnum.FcfGeneral                                                        ' #3893対応
                    If nSize <> 272 Then Return False
                Case AuthDataTypeEnum.FcfCampus                                                         ' #3893対応
                    If nSize <> 272 Then Return False
                Case AuthDataTypeEnum.Multiple
                    ' Returning Nothing from a Boolean function gives False, so Multiple fails
                    ' only when the size is zero and otherwise accepts any size.
                    If nSize = 0 Then Return Nothing
                Case AuthDataTypeEnum.Android
                    If nSize <> 16 Then Return False

            End Select
            ' Types with no case above, and sizes that passed their check, all report True.
            Return True

        End Function	'終了

#End Region


	End Class


    ''' <summary>
    ''' ユーザー情報クラスのコレクション
    ''' </summary>
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV65.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>an Integer</value>
        Public Default Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' Items are held in the list inherited from CollectionBase; the cast expects every
                ' stored item to be a CUserInfo.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加情報</param>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the position at which the item was added.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value">対象情報</param>
        ''' <returns>成否</returns>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' Lookup uses the list's default equality, not the overloaded Equals, so only the same
            ' instance is found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入情報</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">削除情報</param>
        Public Sub Remove(ByVal value As CUserInfo)
            ' Removes the first occurrence of that instance; the list's default equality is used
            ' here too.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 検索
        ''' </summary>
        ''' <param name="value">対象情報</param>
        ''' <returns>存在するかどうかのBool値</returns>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' オブジェクトの複製を行います。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CUserInfoCollection
            Dim tmpObj As CUserInfoCollection

            ' オブジェクトの複製
            tmpObj = New CUserInfoCollection

            ' Each item is copied with its own Copy, so the new collection holds new records in
            ' the same order.
            For ii As Integer = 0 To Me.Count - 1
                tmpObj.Add(Me(ii).Copy)
            Next

            Copy = tmpObj

        End Function	'終了

        ''' <summary>
        ''' オブジェクトの比較を行います。
        ''' </summary>
        ''' <param name="objInfo">判定対象のCUserInfoCollection</param>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean

            ' A Nothing argument is unequal rather than an error.
            If objInfo Is Nothing Then Return False

            Dim blnResult As Boolean

            With objInfo

                ' Collections of different length are unequal before any item is compared.
                If .Count <> Me.Count Then Return False
                blnResult = True

                For ii As Integer = 0 To Me.Count - 1
                    ' Comparison is by position, so the same records in a different order are
                    ' unequal; each check uses CUserInfo.Equals, which ignores edit state.
                    If .Item(ii).Equals(Me.Item(ii)) = False Then Return False
                Next

            End With

            ' Reached only when every position matched, so this is always True here.
            Return blnResult

        End Function


        ''' <summary>
        ''' Returns the first record whose AuthNo text is numeric and converts to the given number,
        ''' so "007" matches 7; non-numeric numbers are skipped, and Nothing is returned when no
        ''' record matches.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For ii As Integer = 0 To Me.Count - 1
                    ' The IsNumeric check keeps Convert.ToInt32 from throwing on text such as an
                    ' empty AuthNo.
                    If (IsNumeric(Me.Item(ii).AuthUserSetting.AuthNo)) Then
                        If Convert.ToInt32(Me.Item(ii).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me.Item(ii)

                        End If
                    End If
                Next

                Return Nothing
            End Get
        End Property	'終了

        ''' <summary>
        ''' Counts only records whose flag is exactly Registered, so modified, appended, deleted and
        ''' error records are left out, unlike IsEntry.
        ''' </summary>
        Public Function GetEntryCount() As Integer

            Dim EntryCount As Integer = 0

            For ii As Integer = 0 To Me.Count - 1
                If (Me.Item(ii).EditFlag = EEditFlag.Registered) Then
                    EntryCount += 1
                End If
            Next

            Return EntryCount

        End Function	' 終了

        ''' <summary>
        ''' True as soon as any record is in either error state; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean

            For ii As Integer = 0 To Me.Count - 1
                If (Me.Item(ii).IsError()) Then
                    Return True
                End If
            Next

            Return False

        End Function	'終了

        ''' <summary>
        ''' True as soon as any record has a pending modify, append or delete.
        ''' </summary>
        Public Function IsEdited() As Boolean

            For ii As Integer = 0 To Me.Count - 1
                If (Me.Item(ii).IsEdited()) Then
                    Return True
                End If
            Next

            Return False

        End Function

        ''' <summary>
        ''' Returns False when a record at another index, not marked deleted, holds card data equal
        ''' to CardAuthID, and True when no such record exists. The record at listIdx is skipped,
        ''' and an index outside the list checks every record.
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean

            For ii As Integer = 0 To Me.Count - 1
                ' Deleted records are ignored so their card data can be reused by another record.
                If ((ii <> listIdx) AndAlso _
                        (Not Me.Item(ii).IsDeleted()) AndAlso _
                        (Me.Item(ii).UserAuthData.AuthData = CardAuthID)) Then
                    ' VB string equality treats Nothing as an empty string, so an empty CardAuthID
                    ' matches any other record with no AuthData.
                    Return False
                End If
            Next

            Return True

        End Function	'終了

        ''' <summary>
        ''' Returns a fixed key naming this data object version for the copy-paste interface.
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey

            Return "DataObjectV65"

        End Function
        ''' <summary>
        ''' Clone is the deep Copy, typed as Object for the interface.
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone

            Return Copy()

        End Function

        ''' <summary>
        ''' シリアル化するためのメソッド
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData

            ' Only the type is recorded in the serialization info; no item data is added.
            info.SetType([GetType])

        End Sub

        ''' <summary>
        ''' Reports the number of records held.
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount

            Return Me.Count

        End Function


    End Class


End Namespace

Namespace UserAuth.Parameter

    ''' <summary>
    ''' ユーザ認証設定情報for DataObject 65
    ''' </summary>
    <XmlType("ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

        ''' <summary>情報の状態を示すフラグ</summary>
        Private myIndex As String = "1"

        ''' <summary>情報の状態を示すフラグ</summary>
        Public Property Index() As String
            Get
                ' Index defaults to "1" and is held as text.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>情報の状態を示すフラグ</summary>
        Private myEntry As String = "False"

        ''' <summary>情報の状態を示すフラグ</summary>
        Public Property Entry() As String
            Get
                ' Entry is a string flag that defaults to the text "False".
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>情報の状態を示すフラグ</summary>
        Private myActiveDirectoryDomain As String = ""

        ''' <summary>情報の状態を示すフラグ</summary>
        Public Property ActiveDirectoryDomain() As String
            Get
                ' The domain name defaults to an empty string, so a new instance has no Nothing
                ' fields.
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property


        ''' <summary>
        ''' オブジェクトの複製を行います。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' All three fields are strings and are assigned to the new instance.
            Dim tmpObj As CActiveDirectoryDomainInfo

            ' オブジェクトの複製
            tmpObj = New CActiveDirectoryDomainInfo
            With tmpObj

                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain

            End With

            Copy = tmpObj

            ' オブジェクトの解放
            tmpObj = Nothing

        End Function
        ''' <summary>
        ''' オブジェクトの比較を行います。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

            ' The argument must not be Nothing, since its fields are read directly.
            With objInfo

                ' Each field uses ordinal, case-sensitive string comparison, and the first
                ' difference returns False.
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Entry.Equals(.Entry) = False Then Return False
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False

            End With

            ' Reached only when all three fields matched.
            Return True

        End Function

        ''' <summary>
        ''' 独自クラス
        ''' </summary>
        Public Sub New()

        End Sub

    End Class

End Namespace
