' Holds one authenticated user's record for the device data object: user settings, counters and
' card or biometric data, plus an edit flag that classifies the record's state. A typed collection
' of these records is defined alongside it. Copy and Equals clone and compare records. The edit
' flag drives IsEntry, IsEdited, IsError and IsExist, which the collection's counting and scanning
' methods use. For the machine-information package file, the shared header lists built once in the
' static constructor fix the column order, and GetPackageDataRecord and
' GetAuthDataPackageDataRecord must write tab-separated fields in exactly that order.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent

Namespace UserAuth
    ''' <summary>認証管理情報</summary>
    <XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo

#Region "※メンバー変数"
        ''' <summary>認証ユーザー設定</summary>
        Private myAuthUserSetting As CAuthUserSetting
        ''' <summary>認証カウンター情報</summary>
        Private myAuthCounter As CAuthCounter
        ''' <summary>
        ''' Card or biometric authentication data for this user. GetAuthDataPackageDataRecord,
        ''' HasAuthData and the collection's IsCardIdDuplicate read it.
        ''' </summary>
        Private myUserAuthData As CUserAuthData
        ''' <summary>編集フラグ</summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>カウンタークリア実行フラグ</summary>
        Private myExecuteCounterClear As String
        ''' <summary>この認証管理情報の表示状態</summary>
        Private myIsDisplay As Boolean = True
#End Region

#Region "※プロパティ"
        ''' <summary>認証ユーザー設定プロパティ</summary>
        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return Me.myAuthUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                ' Replaces the whole settings object; Copy and the package writers dereference it,
                ' so callers are expected to keep it non-null.
                Me.myAuthUserSetting = value
            End Set
        End Property

        ''' <summary>認証カウンター情報設定プロパティ</summary>
        Public Property AuthCounter() As CAuthCounter
            Get
                Return Me.myAuthCounter
            End Get
            Set(ByVal value As CAuthCounter)
                Me.myAuthCounter = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the authentication data part; it is serialized with the record because only
        ''' IsExecuteCounterClear and IsDisplayValue carry XmlIgnore.
        ''' </summary>
        Public Property UserAuthData() As CUserAuthData
            Get
                Return Me.myUserAuthData
            End Get
            Set(ByVal value As CUserAuthData)
                Me.myUserAuthData = value
            End Set
        End Property

        ''' <summary>編集フラグプロパティ</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>カウンタークリア実行プロパティ</summary>
        Public Property ExecuteCounterClear() As String
            Get
                ' Serialized text form of the counter-clear flag. It normally holds "True" or
                ' "False", because the constructor, SetDefault and the IsExecuteCounterClear
                ' setter all assign Booleans to the String field.
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                Me.myExecuteCounterClear = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            MyBase.New()
            ' All three parts are created here, so Copy, Equals, SetDefault and the package
            ' writers can dereference them on a freshly constructed record.
            myAuthUserSetting = New CAuthUserSetting
            myAuthCounter = New CAuthCounter
            Me.myUserAuthData = New CUserAuthData
            ' NotRegistered is outside every state tested by IsEntry, IsEdited and IsError, so a
            ' new record reports IsExist as False.
            Me.myEditFlag = EEditFlag.NotRegistered
            ' Assigning the Boolean False to the String field stores the text "False", which
            ' IsExecuteCounterClear later turns back into a Boolean with CBool.
            Me.myExecuteCounterClear = False
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>同一データの複製作成</summary>
        ''' <returns>複製されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            ' Each part is duplicated through its own Copy, so the clone shares no settings,
            ' counter or auth-data object with this record. The flags and the display state are
            ' copied as values.
            Dim clone As New CUserInfo
            With clone
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' The display state is copied even though Equals ignores it, so a clone keeps its
                ' visibility in the list.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return clone
        End Function

        ''' <summary>同一データの比較</summary>
        ''' <param name="objInfo">比較する認証管理情報</param>
        ''' <returns>true：同値、false：非同値</returns>
        ''' <remarks>編集フラグは対象外</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Compares the three parts through their own Equals and compares the clear flag as
            ' text. The edit flag and display state are not compared, so two records that differ
            ' only in those count as equal, and CUserInfoCollection.Equals inherits this
            ' behaviour.
            Dim targetObject As CUserInfo = objInfo

            If Not Me.AuthUserSetting.Equals(targetObject.AuthUserSetting) Then
                Return False
            End If
            If Not Me.AuthCounter.Equals(targetObject.AuthCounter) Then
                Return False
            End If
            If Not Me.UserAuthData.Equals(targetObject.UserAuthData) Then
                Return False
            End If
            ' String.Equals is an ordinal comparison, so "True" and "true" would count as
            ' different values here.
            If Not Me.ExecuteCounterClear.Equals(targetObject.ExecuteCounterClear) Then
                Return False
            End If
            targetObject = Nothing
            Return True
        End Function

        ''' <summary>クラス変数にデフォルト値を設定</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the settings and counter parts in place, along with the flags and display
            ' state. UserAuthData is left untouched, so stored card data survives a reset.
            Me.myAuthUserSetting.SetDefault()
            Me.myAuthCounter.SetDefault()
            Me.myEditFlag = EEditFlag.NotRegistered
            Me.myExecuteCounterClear = False
            Me.myIsDisplay = True
        End Sub

        ''' <summary>データ有無状態判定処理</summary>
        ''' <returns>状態が該当ならtrue,そうでなければfalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry along with the three pending-edit states.
            ' NotRegistered and the two error states do not.
            If Me.EditFlag = EEditFlag.Modified OrElse Me.EditFlag = EEditFlag.Appended OrElse Me.EditFlag = EEditFlag.Deleted OrElse Me.EditFlag = EEditFlag.Registered Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>データ編集状態判定処理</summary>
        ''' <returns>状態が該当ならtrue,そうでなければfalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry but without Registered: an unchanged registered record is not
            ' edited, while a Deleted one still is.
            If Me.EditFlag = EEditFlag.Modified OrElse Me.EditFlag = EEditFlag.Appended OrElse Me.EditFlag = EEditFlag.Deleted Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>データエラー状態判定処理</summary>
        ''' <returns>状態が該当ならtrue,そうでなければfalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Two flag values mark an error: a general error and a duplicate error.
            If Me.EditFlag = EEditFlag.OnError OrElse Me.EditFlag = EEditFlag.OnErrorDuplicate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' データ存在判定処理
        ''' </summary>
        ''' <returns>状態が該当ならtrue,そうでなければfalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. A record counts as existing when its flag is any of the six
            ' states tested by IsEntry and IsError, which excludes NotRegistered.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' 削除フラグ判定処理
        ''' </summary>
        ''' <returns>状態が該当ならtrue,そうでなければfalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' IsCardIdDuplicate uses this to skip rows marked for deletion.
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' カウンタークリアフラグ判定処理(シリアライズ非対象)
        ''' </summary>
        ''' <value>カウンタークリアフラグ値</value>
        ''' <returns>カウンタークリアフラグ値</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, so "True" and "False" map back to Booleans.
                ' Because the setter stores its Boolean as that same text, this view and the
                ' serialized ExecuteCounterClear always agree.
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = value
            End Set

        End Property
#End Region

#Region "プロパティ設定"

        ''' <summary>この認証管理情報の表示状態(シリアライズ非対象)</summary>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' Not serialized, so a record read back from XML starts at the field initializer's
                ' True.
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

#End Region

#Region "パッケージファイル入出力用(メニュー：機器データ>マシン情報読込/保存)"

        ''' <summary>
        ''' 情報コレクションをパッケージファイル出力するときのヘッダ情報
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Column names of the authentication-data section, in the order
        ''' GetAuthDataPackageDataRecord writes its seven fields.
        ''' </summary>
        Private Shared m_AuthPackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once, before either header function or any package writer first touches the shared
        ''' lists. GetPackageDataRecord appends its fields in this exact order, so adding or moving
        ''' a name here needs the matching change there, or every later column shifts.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            'この順にヘッダー情報が出力される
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
            ' The CreateConditionAuto column receives GetPackageDataRecord's IsAppend argument,
            ' and ChangePassFlg records whether a password value is present.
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

            m_AuthPackageDataName = New System.Collections.Specialized.StringCollection
            'この順にヘッダー情報が出力される
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")
        End Sub

        ''' <summary>
        ''' パッケージファイルヘッダー部の書き込みレコードデータを返す（TABセパレータ編集）
        ''' </summary>
        ''' <returns>ヘッダー部の書き込みレコードデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs and leaves no tab after the last one; for example, names
            ' A, B, C give "A<TAB>B<TAB>C". The static constructor fills the list, so the final
            ' index used after the loop exists.
            Dim data As New StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                data.Append(m_PackageDataName(i) & vbTab)

            Next
            data.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return data.ToString
        End Function

        ''' <summary>
        ''' Builds the seven-column header for the authentication-data section in the same
        ''' tab-joined form as GetPackageHeader.
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            Dim data As New StringBuilder

            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                data.Append(m_AuthPackageDataName(i) & vbTab)

            Next
            data.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return data.ToString
        End Function

        ''' <summary>
        ''' パッケージファイルデータ部の書き込みレコードデータを返す（TABセパレータ編集）
        ''' </summary>
        ''' <returns>データ部の書き込みレコードデータ</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Every field except the last is followed by a tab, so the record has the same column
            ' count as GetPackageHeader. A field that has no value must still write its tab.
            Dim data As New StringBuilder

            ' 認証ユーザー設定情報
            data.Append(Me.AuthUserSetting.AuthNo & vbTab)
            data.Append(Me.AuthUserSetting.UserType & vbTab)
            data.Append(Me.AuthUserSetting.Address & vbTab)
            data.Append(Me.AuthUserSetting.UserName & vbTab)
            data.Append(Me.AuthUserSetting.Password & vbTab)
            data.Append(Me.AuthUserSetting.ServerName & vbTab)
            data.Append(Me.AuthUserSetting.TrackID & vbTab)
            data.Append(Me.AuthUserSetting.TrackName & vbTab)

            ' Function-limit flags are written as their string form, in the header's EnablePrint
            ' through EnableBox order.
            data.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & vbTab)

            data.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & vbTab)

            data.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            data.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & vbTab)

            data.Append(Me.AuthUserSetting.TotalPrint.LimitOn & vbTab)
            data.Append(Me.AuthUserSetting.TotalPrint.Limit & vbTab)

            data.Append(Me.AuthUserSetting.BwPrint.LimitOn & vbTab)
            data.Append(Me.AuthUserSetting.BwPrint.Print & vbTab)
            data.Append(Me.AuthUserSetting.BwPrint.Limit & vbTab)

            data.Append(Me.AuthUserSetting.ColorPrint.LimitOn & vbTab)
            data.Append(Me.AuthUserSetting.ColorPrint.Print & vbTab)
            data.Append(Me.AuthUserSetting.ColorPrint.Limit & vbTab)

            ' The ColorSend column holds only the Send value of the colour-send setting.
            data.Append(Me.AuthUserSetting.ColorSend.Send & vbTab)

            data.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            data.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
            data.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            ' RefferGroupListのカンマ区切りに変換する。
            Dim sbNoList As StringBuilder
            Dim sbEnableList As StringBuilder
            ' cnt drives both list fields. With zero groups, both fields are empty text followed
            ' by a tab, which keeps the column count unchanged.
            Dim cnt As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count

            sbNoList = New StringBuilder
            ' Group numbers are joined with colons and have no trailing colon; for groups numbered
            ' 1, 2 and 5, the field is "1:2:5".
            For i As Integer = 0 To cnt - 2
                sbNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            If cnt > 0 Then
                sbNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cnt - 1).ReferGroupNo)
            End If
            data.Append(sbNoList.ToString())
            data.Append(vbTab)

            sbEnableList = New StringBuilder
            ' Enable values are written in the same group order, so position n in both fields
            ' describes the same group.
            For i As Integer = 0 To cnt - 2
                sbEnableList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If cnt > 0 Then
                sbEnableList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cnt - 1).Enable)
            End If
            data.Append(sbEnableList.ToString())
            data.Append(vbTab)


            data.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)
            data.Append(Me.AuthUserSetting.IconID & vbTab)

            data.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)

            data.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)

            data.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)
            data.Append(Me.AuthUserSetting.AccountStop & vbTab)
            ' Written under the CreateConditionAuto header. It is "False" when the caller omits
            ' the argument.
            data.Append(IsAppend.ToString & vbTab)

            ' ChangePassFlg is True whenever a password value is set, including an empty string,
            ' and False only when Password is Nothing.
            If AuthUserSetting.Password Is Nothing Then
                data.Append(Boolean.FalseString)
            Else
                data.Append(Boolean.TrueString)
            End If
            data.Append(vbTab)

            data.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)

            data.Append(Me.AuthUserSetting.CopyCustomPattern.Enable & vbTab)
            ' When the pattern is disabled, an empty field is still written so that the scan
            ' columns after it keep their positions.
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                data.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                data.Append(vbTab)
            End If

            data.Append(Me.AuthUserSetting.ScanCustomPattern.Enable & vbTab)
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                data.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                data.Append(vbTab)
            End If
            ' "Off" is written when no track is stored or the synchronized flag is off; otherwise
            ' the stored track text is written.
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Not Me.AuthUserSetting.IsSynchronizedTrack Then
                data.Append("Off" & vbTab)
            Else
                data.Append(Me.AuthUserSetting.SynchronizedTrack & vbTab)
            End If
            ' Normalized to two values: empty text or "Public" gives Public, and any other text
            ' gives Delete.
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
                data.Append("Public" & vbTab)
            Else
                data.Append("Delete" & vbTab)
            End If
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload & vbTab)
            data.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload & vbTab)

            data.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin & vbTab)
            ' The last field has no trailing tab, matching the last header name.
            data.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)

            Return data.ToString
        End Function

        ''' <summary>
        ''' Builds the seven-column authentication record. AuthDataArea chooses the source:
        ''' "SecondArea" uses AuthData2, while "FirstArea" and any other value use AuthData.
        ''' CardType chooses the interpretation: "ExtraCardType_117" data is plain text whose size
        ''' is its character count, and any other type is hex text whose size is half its length, so
        ''' 16 hex characters give 8.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            Dim data As New StringBuilder
            Dim nDataSize As Integer

            nDataSize = 0

            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then


                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'データサイズは文字列の長さから計算
                    nDataSize = Me.UserAuthData.AuthData.Length
                Else

                    'データサイズは文字列の長さの半分
                    nDataSize = Me.UserAuthData.AuthData.Length / 2
                End If


            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then


                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'データサイズは文字列の長さから計算
                    nDataSize = Me.UserAuthData.AuthData2.Length
                Else

                    'データサイズは文字列の長さの半分
                    nDataSize = Me.UserAuthData.AuthData2.Length / 2
                End If


            Else


                'データタイプによるデータ格納場所の振り分け
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then

                    'データサイズは文字列の長さから計算
                    nDataSize = Me.UserAuthData.AuthData.Length

                Else

                    'データサイズは文字列の長さの半分
                    nDataSize = Me.UserAuthData.AuthData.Length / 2
                End If
            End If

            ' The device auth method comes from the caller and is not stored on the record.
            data.Append(Me.UserAuthData.AuthNo & vbTab)
            data.Append(sDeviceAuthMethod & vbTab)
            data.Append(Me.UserAuthData.CardType & vbTab)
            ' This size must come from the same area and card-type choice as the encoded data
            ' below, so both selections have to stay in step.
            data.Append(nDataSize & vbTab)

            ' Same area and card-type selection as the size above. Plain-text card data goes
            ' through ConvertDataToMimeData, and hex data goes through ConvertHexDataToMimeData.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then

                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    data.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    data.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If

            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then

                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    data.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                Else
                    data.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) & vbTab)
                End If


            Else


                'データタイプによるデータ格納場所の振り分け
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then

                    data.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                Else
                    data.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) & vbTab)
                End If
            End If

            ' The biometric device type and area are written exactly as stored; the area comes
            ' last with no trailing tab.
            data.Append(Me.UserAuthData.BiometricAuthDeviceType)
            data.Append(vbTab)
            data.Append(Me.UserAuthData.AuthDataArea)

            Return data.ToString
        End Function

        ''' <summary>
        ''' 認証カード情報の有無
        ''' </summary>
        ''' <returns>情報有:True、情報無:False</returns>
        ''' <remarks></remarks>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean

            ' Card data empty in both areas means there is nothing to check, whatever the device
            ' type.
            If Me.UserAuthData Is Nothing Then
                Return False
            End If

            If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) AndAlso _
               (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then
                Return False
            End If

            ' A device with no authentication data type never accepts card data.
            If (deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None) Then
                Return False
            End If

            Dim nDataSize As Integer = 0
            ' Takes the size from AuthData if it is present and otherwise from AuthData2, always
            ' as half the string length whatever the card type. For example, 32 hex characters
            ' give 16, which passes the Hid check.
            If Me.UserAuthData.AuthData IsNot Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
                'データサイズは文字列の長さの半分
                nDataSize = Me.UserAuthData.AuthData.Length / 2
            Else
                'データサイズは文字列の長さの半分
                nDataSize = Me.UserAuthData.AuthData2.Length / 2
            End If

            ' Each device type requires an exact size. Types not listed here pass as long as some
            ' data exists.
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' Fills an empty biometric type from sBioType as a side effect, so the record
                    ' changes even when the result is False.
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If

                    ' Au102 requires a size of 536 (134*4); Au101 and any other or empty type
                    ' require 376 (94*4).
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If nDataSize <> 94 * 4 Then
                            Return False
                        End If
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If nDataSize <> 134 * 4 Then
                            Return False
                        End If
                    Else
                        If nDataSize <> 94 * 4 Then
                            Return False
                        End If
                    End If

                ' Felica requires exactly 8 and Mifare exactly 4.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If nDataSize <> 8 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If nDataSize <> 4 Then
                        Return False
                    End If
                ' Hid, HidIClass, MifarePid, LegicPid and Android each require 16; Ssfc,
                ' FcfGeneral and FcfCampus each require 272.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If nDataSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If nDataSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If nDataSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If nDataSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If nDataSize <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If nDataSize <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If nDataSize <> 272 Then
                        Return False
                    End If
                ' Multiple accepts any non-zero size.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If nDataSize = 0 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android

                    If nDataSize <> 16 Then
                        Return False
                    End If
            End Select

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Typed list of CUserInfo built on CollectionBase and exchanged through ICopyPastable. Its
    ''' Equals compares element by element in order, so the same records in a different order are
    ''' not equal.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV611.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

#Region "コンストラクタ"
        ''' <summary>認証管理情報のコレクション</summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "インデクササー"
        ''' <summary>インデックス指定による参照</summary>
        ''' <param name="index">要素のインデックス</param>
        ''' <value>新しい値</value>
        ''' <returns>指定された要素</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' CType casts the stored object back to CUserInfo.
                Return CType(Me.List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                Me.List(index) = value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>キー指定による参照</summary>
        ''' <param name="AuthNo">要素のキー(ユーザーNo)</param>
        ''' <value>新しい値</value>
        ''' <returns>指定された要素</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Int32) As CUserInfo
            Get
                ' A linear scan that returns the first record whose AuthNo text is numeric and
                ' converts to the key; for example, "007" matches 7. Non-numeric numbers are
                ' skipped, and Nothing is returned when no record matches.
                For i As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) AndAlso (Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo) Then
                        Return CType(Me.List(i), CUserInfo)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>追加</summary>
        ''' <param name="value">追加する要素</param>
        ''' <returns>追加後の要素のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>指定した要素のインデックス取得</summary>
        ''' <param name="value">検索する要素</param>
        ''' <returns>要素のインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>挿入</summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">挿入する要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>削除</summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CUserInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>指定した要素がコレクションに含まれているか状態取得</summary>
        ''' <param name="value">検索する要素</param>
        ''' <returns>状態</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>同一データの複製作成</summary>
        ''' <returns>複製されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            ' Deep copy: each element is cloned through CUserInfo.Copy, and their order is kept.
            Dim clone As New CUserInfoCollection
            For i As Integer = 0 To Me.Count - 1
                clone.Add(Me.Item(i).Copy)
            Next
            Return clone
        End Function

        ''' <summary>同一データの比較</summary>
        ''' <param name="objInfo">比較する認証管理情報コレクション</param>
        ''' <returns>true：同値、false：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' A null collection or one with a different count is unequal before any element is
            ' compared.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Uses CUserInfo.Equals, so differences in edit flag or display state are ignored.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>データ有効数取得処理</summary>
        ''' <returns>データ有効数</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered records. Modified, Appended, Deleted and error records are
            ' not counted, even though IsEntry treats some of them as entries.
            Dim cnt As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        ''' <summary>エラー状態判定処理</summary>
        ''' <returns>状態が該当ならtrue,そうでなければfalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            ' Stops at the first record in an error state.
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>編集済み状態確認処理</summary>
        ''' <returns>状態が該当ならtrue,そうでなければfalseを返す</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            ' Stops at the first record that is modified, appended or deleted.
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' IDの重複の判定処理
        ''' </summary>
        ''' <param name="listIdx">現在編集中のリストのインデックス</param>
        ''' <param name="CardAuthID">チェック対象のID</param>
        ''' <returns>重複があればfalse,なければtrueを返す</returns>
        ''' <remarks></remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' Returns False at the first other, non-deleted record whose AuthData text equals
            ' CardAuthID, and True otherwise. The row at listIdx is skipped so a record does not
            ' clash with itself, and only AuthData is compared, not AuthData2. For example, with
            ' listIdx 2, a non-deleted record 0 holding the same ID gives False; if record 0 is
            ' Deleted, the result is True.
            For i As Integer = 0 To Me.Count - 1
                If i <> listIdx _
                    AndAlso Not Me.Item(i).IsDeleted _
                    AndAlso Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

#Region "ICopyPastable"
        ''' <summary>データー形式を保持するキーを返却する。</summary>
        ''' <returns>データー形式を保持するキー</returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Constant key that identifies this data format for copy and paste.
            Return "DataObjectV611"
        End Function

        ''' <summary>ディープ・コピー</summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Delegates to Copy, so the clone is a deep copy.
            Return Me.Copy()
        End Function

        ''' <summary>コピーしたデータ保存用シリアライズ処理</summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Sets only the serialized type; no element data is added to the serialization info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>データカウント数を返す.</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Reports the collection's element count.
            Return Count
        End Function
#End Region

    End Class
End Namespace
