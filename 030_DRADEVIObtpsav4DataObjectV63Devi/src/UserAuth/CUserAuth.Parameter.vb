' Holds one user's authentication record for a device user list and turns it into tab-separated
' PackageData text. CUserInfo groups a user-setting object, a counter object and an auth-data
' object with an edit-state flag. That flag drives IsEntry, IsEdited, IsError and IsDeleted, and
' CUserInfoCollection combines those checks over all users. The header builders read two shared
' name lists that the shared constructor fills once, and the two record builders must emit their
' columns in exactly the same order: one for the user-setting page and one for the
' authentication-data page. HasAuthData checks stored card or biometric data against the byte
' length that each device auth type expects, and CActiveDirectoryDomainInfo is a small copyable,
' comparable holder of three domain setting strings.
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth
    ''' <summary>
    ''' Class CUserInfo
    ''' </summary>
    <XmlType(TypeName:="UserInfo")>
    Public Class CUserInfo


#Region "Property"

        ''' <summary>ユーザー基本設定項目</summary>
        Private myAuthUserSetting As Parameter.CAuthUserSetting

        ''' <summary>　ユーザーカウンター項目</summary>
        Private myAuthCounter As Parameter.CAuthCounter

        ''' <summary>ユーザー認証情報項目</summary>
        Private myUserAuthData As Parameter.CUserAuthData

        ''' <summary>　データに対する編集フラグ</summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag

        ''' <summary>ユーザカウンタークリア実行フラグ</summary>
        Private myExecuteCounterClear As String

        ''' <summary>表示・非表示</summary>
        Private myIsDisplay As Boolean = True


        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' PackageData に含める項目をここに定義する
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        ''' <summary>PackageData項目名(ユーザー基本設定ページ)</summary>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>PackageData項目名(認証データページ)</summary>
        Private Shared m_AuthPackageDataName As StringCollection

        ''' <summary>ユーザー基本設定項目</summary>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property

        ''' <summary>　ユーザーカウンター項目</summary>
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As Parameter.CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property

        ''' <summary>ユーザー認証情報項目</summary>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As Parameter.CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property

        ''' <summary>　データに対する編集フラグ</summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>カウンタークリア実行フラグ</summary>
        Public Property ExecuteCounterClear() As String
            Get
                ' The flag is kept as text, so Equals compares it as a string.
                ' IsExecuteCounterClear reads and writes the same field as a Boolean.
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property


#End Region

#Region "Method"

        ''' <summary>
        ''' 初期化処理を行います。
        ''' </summary>
        Public Sub New()
            ' Every parameter object is created here, so Copy, Equals, SetDefault and the record
            ' builders can dereference them without checking for Nothing.
            MyBase.New()

            'ユーザー基本設定項目の定義
            myAuthUserSetting = New Parameter.CAuthUserSetting
            'ユーザーカウンター項目の定義
            myAuthCounter = New Parameter.CAuthCounter
            'ユーザー認証情報項目の定義
            myUserAuthData = New Parameter.CUserAuthData

            ' NotRegistered matches no Case in IsEntry, IsEdited, IsError or IsDeleted, so a new
            ' record reports False from all of them and from IsExist.
            myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

            ' A Boolean is assigned to a String field here, so VB stores the text "False". That is
            ' the value Equals and ExecuteCounterClear see.
            myExecuteCounterClear = False
        End Sub

        ''' <summary>
        ''' 自クラスのコピーを返します。
        ''' </summary>
        Public Function Copy() As CUserInfo
            ' The clone starts from the constructor's defaults and then has every field
            ' overwritten. Each parameter object is replaced with the result of that object's own
            ' Copy, while the flag, the clear text and the display value are copied as values.
            Dim cln As New CUserInfo

            With cln
                '変数設定.
                'ユーザー基本設定項目の定義
                .AuthUserSetting = Me.AuthUserSetting.Copy
                'ユーザーカウンター項目の定義
                .AuthCounter = Me.AuthCounter.Copy
                'ユーザー認証情報項目
                .UserAuthData = Me.UserAuthData.Copy
                '編集フラグ
                .EditFlag = EditFlag
                'カウンタークリア実行フラグ
                .ExecuteCounterClear = ExecuteCounterClear
                '表示・非表示
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Return cln
        End Function

        ''' <summary>
        ''' 自クラスと比較を行います。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Only the settings, counter, auth data and counter-clear text are compared. EditFlag
            ' and the display flag are ignored, so two records that differ only in edit state
            ' count as equal. There is no Nothing check, so objInfo must not be Nothing, and this
            ' record's ExecuteCounterClear must not be Nothing either.
            With objInfo
                'ユーザー基本設定項目の定義
                If Me.AuthUserSetting.Equals(.AuthUserSetting) = False Then Return False
                'ユーザーカウンター項目の定義
                If Me.AuthCounter.Equals(.AuthCounter) = False Then Return False
                'ユーザー認証情報
                If Me.UserAuthData.Equals(.UserAuthData) = False Then Return False
                'カウンタークリア実行フラグ
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期値を設定します。
        ''' </summary>
        Public Sub SetDefault()

            ' Only the settings and counter objects are reset. UserAuthData keeps its current
            ' values, while the flag goes back to NotRegistered, the clear flag to "False" and the
            ' display flag to True.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' データが編集済みかを返します。
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' A record counts as entered when it is registered or carries a pending change, and
            ' Deleted is included. NotRegistered, both error states and any other flag give False.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified _
                    , Device.Common.CEnumDefine.EEditFlag.Appended _
                    , Device.Common.CEnumDefine.EEditFlag.Deleted _
                    , Device.Common.CEnumDefine.EEditFlag.Registered

                    Return True
                Case Else

                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが編集されているかを返します。
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' This is the same set as IsEntry without Registered, so a record loaded as Registered
            ' and left untouched is not reported as edited.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified _
                    , Device.Common.CEnumDefine.EEditFlag.Appended _
                    , Device.Common.CEnumDefine.EEditFlag.Deleted

                    Return True
                Case Else

                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データにエラーがあるかを返します。
        ''' </summary>
        Public Function IsError() As Boolean
            ' Only the two error flags count here. The collection's IsError returns True as soon
            ' as any user hits one of them.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError _
                    , Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else

                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが存在しているかを返します。
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both checks, which have no side effects. For example, a record flagged
            ' OnErrorDuplicate gives False from IsEntry and True from IsError, so it still exists.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' データが削除対象となっているかを返します。
        ''' </summary>
        Public Function IsDeleted() As Boolean
            ' Only the Deleted flag counts here. IsCardIdDuplicate uses this check to skip records
            ' marked for deletion.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else

                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データのブール値をリターンします(XMLシリアライズ用)
        ''' </summary>
        <XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                ' The stored text is converted to Boolean by VB's rules, so "True" and "False"
                ' round-trip. XmlIgnore keeps this view out of XML, so the value is serialized
                ' only through the ExecuteCounterClear string.
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = value
            End Set
        End Property
        ''' <summary>表示・非表示プロパティ</summary>
        <XmlIgnore()> Public Property IsDisplayValue() As Boolean
            Get
                ' This value is not serialized because of XmlIgnore. Copy carries it over and
                ' SetDefault resets it to True, but Equals does not compare it.
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Shared Sub New()
            ' The shared constructor runs once, before first use of the class, and the order of
            ' these 56 names defines the column order. GetPackageDataRecord appends its values in
            ' this same order, so any name that is added, removed or moved here must be mirrored
            ' there.
            m_PackageDataName = New StringCollection()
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

            ' These seven names head the authentication-data page and must stay in step, one for
            ' one, with the seven columns written by GetAuthDataPackageDataRecord.
            m_AuthPackageDataName = New StringCollection()
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")
        End Sub

        ''' <summary>
        ''' PackageDataのヘッダ部分
        ''' </summary>
        Public Shared Function GetPackageHeader() As String

            Dim sbData As New Text.StringBuilder()

            ' Every name except the last is followed by a tab. For names A, B and C the result is
            ' "A<Tab>B<Tab>C". The list is always filled by the shared constructor, so the index
            ' Count - 1 after the loop is valid.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sbData.Append(m_PackageDataName(i) + ControlChars.Tab)
            Next
            sbData.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sbData.ToString()

        End Function

        ''' <summary>
        ''' PackageDataのヘッダ部分(認証データページ)
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String

            Dim sbData As New Text.StringBuilder()

            ' This works the same way as GetPackageHeader: the seven names are joined with six
            ' tabs and there is no trailing tab.
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                sbData.Append(m_AuthPackageDataName(i) + ControlChars.Tab)
            Next
            sbData.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return sbData.ToString()

        End Function

        ''' <summary>
        ''' PackageDataを作成し、返す.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

            ' cnt holds the ReferGroupList size and is reused for both list columns below.
            Dim cnt As Integer
            Dim sbData As New Text.StringBuilder()

            'データ作成

            '--------------------------------------------------
            ' PackageData に含める項目をここに書き込む
            '--------------------------------------------------
            sbData.Append(Me.AuthUserSetting.AuthNo + ControlChars.Tab)
            ' Each value is followed by a tab, in the same order as m_PackageDataName. The nested
            ' setting objects are dereferenced directly, so they must not be Nothing.
            sbData.Append(Me.AuthUserSetting.UserType + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.Address + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.UserName + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.Password + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ServerName + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.TrackID + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.TrackName + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.TotalPrint.LimitOn + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.TotalPrint.Limit + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.BwPrint.LimitOn + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.BwPrint.Print + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.BwPrint.Limit + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ColorPrint.LimitOn + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ColorPrint.Print + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ColorPrint.Limit + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ColorSend.Send + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + ControlChars.Tab)

            Dim stbList As Text.StringBuilder

            'ReferGroupNoList（リスト）
            Dim stbReferGroupNoList As New Text.StringBuilder()
            ' The group numbers are joined with colons: the loop writes every item but the last
            ' followed by ":", and the If adds the last one. For example, groups 1, 2 and 5 give
            ' "1:2:5", and an empty list leaves the column empty while its tab is still written.
            cnt = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For i As Integer = 0 To cnt - 2

                stbReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")

            Next
            If cnt > 0 Then
                stbReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cnt - 1).ReferGroupNo)
            End If
            sbData.Append(stbReferGroupNoList.ToString())
            sbData.Append(ControlChars.Tab)

            'ReferGroupEnableList（リスト）
            stbList = New Text.StringBuilder()
            ' The same cnt is used, so this column holds one Enable value per group, in the same
            ' order as the numbers column. Item i in one column matches item i in the other.
            For i As Integer = 0 To cnt - 2
                stbList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable + ":")
            Next
            If cnt > 0 Then
                stbList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(cnt - 1).Enable)
            End If
            sbData.Append(stbList.ToString())
            sbData.Append(ControlChars.Tab)

            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.IconID + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.AccountStop + ControlChars.Tab)
            ' IsAppend fills the CreateConditionAuto column as "True" or "False".
            sbData.Append(IsAppend.ToString() + ControlChars.Tab)
            'ChangePassFlg
            If (Me.AuthUserSetting.Password Is Nothing) Then
                'パスワードなしの場合、パスワード変更不可
                sbData.Append(Boolean.FalseString)
            Else
                'パスワードありの場合、パスワード変更可
                sbData.Append(Boolean.TrueString)
            End If
            ' This tab closes the ChangePassFlg column, because neither branch above appends one.
            ' Only a Password of Nothing writes False, so an empty-string password still writes
            ' True.
            sbData.Append(ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.CopyCustomPattern.Enable + ControlChars.Tab)
            ' When the pattern is disabled, only a tab is written, which leaves the CustomPattern
            ' column empty but keeps every later column in place.
            If (Me.AuthUserSetting.CopyCustomPattern.IsEnable = True) Then
                sbData.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern + ControlChars.Tab)
            Else
                sbData.Append(ControlChars.Tab)
            End If
            sbData.Append(Me.AuthUserSetting.ScanCustomPattern.Enable + ControlChars.Tab)
            If (Me.AuthUserSetting.ScanCustomPattern.IsEnable = True) Then
                sbData.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern + ControlChars.Tab)
            Else
                sbData.Append(ControlChars.Tab)
            End If
            ' OrElse stops at an empty or Nothing value. "Off" is written when there is no track
            ' or when IsSynchronizedTrack is False; otherwise the track text itself is written.
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) OrElse Me.AuthUserSetting.IsSynchronizedTrack = False Then
                'なし
                sbData.Append("Off" + ControlChars.Tab)
            Else
                sbData.Append(Me.AuthUserSetting.SynchronizedTrack + ControlChars.Tab)
            End If
            ' Only "Public" or an empty or Nothing value gives "Public". Any other text, including
            ' values other than "Delete", is written as "Delete".
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse (Me.AuthUserSetting.BoxOperation = "Public") Then
                sbData.Append("Public" + ControlChars.Tab)
            Else
                sbData.Append("Delete" + ControlChars.Tab)
            End If
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload + ControlChars.Tab)
            sbData.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin + ControlChars.Tab)
            ' The last column has no trailing tab, which matches the header and gives 56 columns
            ' in all.
            sbData.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)

            Return sbData.ToString()

        End Function


        ''' <summary>
        ''' PackageDataを作成し、返す.（認証データページ）
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String

            Dim cnt As Integer
            Dim sbData As New Text.StringBuilder()

            ' The source text is chosen by AuthDataArea: "FirstArea" picks AuthData, "SecondArea"
            ' picks AuthData2, and any other value, including Nothing, falls back to AuthData. The
            ' length below and the data column further down repeat this same choice, so both
            ' branch sets must change together.
            Dim authlen As Integer = 0

            '変換前のデータ長を取得
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' CardType is dereferenced here, so it must not be Nothing. For
                ' "ExtraCardType_117" the length is the character count.
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'ASCII文字列の場合
                    authlen = CInt(UserAuthData.AuthData.Length)
                Else
                    ' For other card types the text is read as hex, with two characters per byte.
                    ' CInt rounds halves to even, so "A1B2C3" gives 3 and a 7-character value
                    ' gives 3.5, which rounds to 4.
                    authlen = CInt(UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'ASCII文字列の場合
                    authlen = CInt(UserAuthData.AuthData2.Length)
                Else
                    authlen = CInt(UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'ASCII文字列の場合
                    authlen = CInt(UserAuthData.AuthData.Length)
                Else
                    authlen = CInt(UserAuthData.AuthData.Length / 2)
                End If
            End If

            '--------------------------------------------------
            ' PackageData に含める項目をここに書き込む
            '--------------------------------------------------
            sbData.Append(UserAuthData.AuthNo + ControlChars.Tab)
            ' The first column takes UserAuthData.AuthNo, under the header name "UserNo".
            ' DeviceAuthMethod comes from the caller, not from this object.
            sbData.Append(sDeviceAuthMethod + ControlChars.Tab)
            sbData.Append(UserAuthData.CardType + ControlChars.Tab)
            ' The AuthDataSize column holds the length worked out above, taken from the text
            ' before any conversion.
            sbData.Append(CStr(authlen) + ControlChars.Tab)

            ' The same three-way area choice and card-type test pick the conversion:
            ' "ExtraCardType_117" text goes to ConvertDataToMimeData, and everything else goes to
            ' ConvertHexDataToMimeData.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'ASCII文字列の場合
                    sbData.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) + ControlChars.Tab)
                Else
                    sbData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + ControlChars.Tab)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'ASCII文字列の場合
                    sbData.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData2) + ControlChars.Tab)
                Else
                    sbData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) + ControlChars.Tab)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    'ASCII文字列の場合
                    sbData.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) + ControlChars.Tab)
                Else
                    sbData.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + ControlChars.Tab)
                End If
            End If
            sbData.Append(UserAuthData.BiometricAuthDeviceType)
            sbData.Append(ControlChars.Tab)

            '認証データ格納区分
            sbData.Append(UserAuthData.AuthDataArea)

            ' The record ends with AuthDataArea and has no trailing tab, giving seven columns to
            ' match GetAuthDataPackageHeader.
            Return sbData.ToString()

        End Function

        ''' <summary>
        ''' 本体設定の認証データ種別毎の認証データ存在可否を示す
        ''' </summary>
        Public Function HasAuthData(ByVal deviceAuthType As DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            '認証データが存在しない場合
            If (UserAuthData Is Nothing) Then Return False
            ' Nothing and empty are treated alike. The method returns False only when both
            ' AuthData and AuthData2 are empty.
            If (UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0) AndAlso (UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0) Then Return False

            '認証データ種別が「なし」の場合
            If deviceAuthType = AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then Return False

            ' The length is taken from AuthData, and from AuthData2 only when AuthData is empty.
            ' This does not look at AuthDataArea, unlike GetAuthDataPackageDataRecord, and always
            ' halves the character count.
            Dim len As Integer = 0
            '認証データをデータ長を取得
            If UserAuthData.AuthData IsNot Nothing AndAlso UserAuthData.AuthData.Length > 0 Then
                len = CInt(UserAuthData.AuthData.Length / 2)
            Else
                len = CInt(UserAuthData.AuthData2.Length / 2)
            End If
            '認証データ店種別により認証データのデータ長をチェック
            Select Case deviceAuthType
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    '指静脈の場合

                    '生体情報機種が設定されていない場合は基本設定の「生体情報」タブで設定された機種を使用する。
                    If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                        ' This writes to the stored object, so a blank device type is replaced by
                        ' sBioType as a side effect of the check. When sBioType is left at its
                        ' default "", the type stays blank and falls through to the 376 case
                        ' below.
                        UserAuthData.BiometricAuthDeviceType = sBioType
                    End If

                    '本体設定で設定された生体情報機種による分岐
                    If UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        '本体設定の生体情報機種がAu101の場合
                        If len <> 376 Then
                            ' Au101 needs a length of 376, which is normally 752 hex characters.
                            ' Because CInt rounds halves to even, 751 and 753 characters also give
                            ' 376.
                            Return False
                        End If
                    ElseIf UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        '本体設定の生体情報機種がAu102の場合
                        If len <> 536 Then
                            ' Au102 needs a length of 536, which is normally 1072 hex characters.
                            Return False
                        End If
                    Else
                        '上記以外の場合、必ず376byteとする
                        If len <> 376 Then
                            ' Any other device type, including a blank one, is held to the same
                            ' 376 length as Au101.
                            Return False
                        End If

                    End If

                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    'FELICAの場合(8byte)
                    If len <> 8 Then
                        ' Felica needs a length of 8, so a 16-character value passes. With CInt's
                        ' half-to-even rounding, 15 and 17 characters also give 8.
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    'Mifareの場合(4byte)
                    If len <> 4 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    'HIDの場合(16byte)
                    If len <> 16 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    'HIDiClassの場合(16byte)
                    If len <> 16 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    'mifarePidの場合(16byte)
                    If len <> 16 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    'LegicPidの場合(16byte)
                    If len <> 16 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    'SSFCの場合(272byte)
                    If len <> 272 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    'FCF(一般)の場合(272byte)
                    If len <> 272 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    'FCF(学内)の場合(272byte)
                    If len <> 272 Then
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    '複数認証デバイスの場合(データ長0以外)
                    If len = 0 Then
                        ' Any non-zero length is accepted here. A single character gives
                        ' CInt(0.5), which rounds to 0, so it is rejected.
                        Return False
                    End If
                Case DataObjectV63.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    'Androidデバイスの場合(16byte)
                    If len <> 16 Then
                        ' Android needs the same 16-byte length as the HID and PID types, which is
                        ' 32 hex characters.
                        Return False
                    End If
            End Select

            ' Any auth type not matched by a Case returns True once data is present and the type
            ' is not None.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Class CUserInfoCollection
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' 配列演算子を実装します。
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' CollectionBase stores items untyped, so they are cast back on read. The index is
                ' passed straight to the inner list.
                Return CType(List.Item(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List.Item(index) = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' 要素を追加します。
        ''' </summary>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' This returns the index at which the user was added.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素の検索をします。
        ''' </summary>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を設定した位置に挿入します。
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除します。
        ''' </summary>
        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 引数の要素が存在するかを返します。
        ''' </summary>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' AuthNoを検索キーとしてCUserInfoオブジェクトを返します。
        ''' </summary>
        ''' <param name="AuthNo">キーとなるAuthNo</param>
        ''' <returns>なければNothing</returns>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' This is a linear scan that returns the first match. An AuthNo that IsNumeric
                ' rejects is skipped instead of converted, so for example "007" matches 7, while a
                ' non-numeric value never matches.
                For i As Integer = 0 To (Me.Count - 1)
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) _
                        AndAlso Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Item(i)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 自クラスのコピーを返します。
        ''' </summary>
        Public Function Copy() As CUserInfoCollection
            ' Each user is copied through CUserInfo.Copy and added in the same order, so indexes
            ' line up with the source.
            Dim cln As New CUserInfoCollection

            For i As Integer = 0 To Count - 1
                cln.Add(Me(i).Copy)
            Next

            Return cln
        End Function

        ''' <summary>
        ''' 自クラスと比較を行います。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' A Nothing argument or a different count returns False before any element is
            ' compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Elements are compared pair by pair by index, so the same users in a different
                ' order count as unequal. The call goes through the argument's element, which uses
                ' the field set described in CUserInfo.Equals.
                If objInfo.Item(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' 登録されているユーザー数を返します
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Only Registered users are counted. Appended or Modified users, which IsEntry
            ' accepts, are not counted.
            Dim cnt As Integer = 0
            For i As Integer = 0 To Count - 1
                If Me.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        ''' <summary>
        ''' データにエラーがあるかを返します。
        ''' </summary>
        Public Function IsError() As Boolean
            ' This stops at the first user whose flag is an error state.
            For i As Integer = 0 To (Me.Count - 1)
                If (Me.Item(i).IsError()) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' データが編集されているかを返します。
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' This stops at the first user whose flag is Modified, Appended or Deleted.
            For i As Integer = 0 To (Me.Count - 1)
                If (Me.Item(i).IsEdited()) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>カード認証IDの重複をチェックする</summary>
        ''' <returns>重複していなければtrueを返す</returns>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            For i As Integer = 0 To (Me.Count - 1)
                ' The method returns True when no other user holds this card ID. The user at
                ' listIdx and users marked Deleted are skipped, and only AuthData is compared, not
                ' AuthData2. VB's = operator treats Nothing as an empty string, so an empty
                ' CardAuthID matches a user whose AuthData is Nothing.
                If i <> listIdx AndAlso Not Me.Item(i).IsDeleted() AndAlso Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

#Region "Implements ICopyPastable"

        ''' <summary>
        ''' 自クラスのデータバージョンを返します。
        ''' </summary>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' A fixed key that names this data version for the copy-paste interface.
            Return "DataObjectV63"
        End Function

        ''' <summary>
        ''' 自クラスの複製を返します。
        ''' </summary>
        Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' Clone delegates to Copy, so pasting gets the same per-user copies.
            Return Copy()
        End Function

        ''' <summary>
        ''' クラスの情報をシリアル化します。
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
            ' Only the type is recorded; no user values are added to info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' This reports the number of users held in the collection.
            Return Count
        End Function

#End Region

    End Class

End Namespace

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Class CActiveDirectoryDomainInfo
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

#Region "Property"

        ''' <summary>ActiveDirectoryドメイン設定インデックス</summary>
        Private myIndex As String

        ''' <summary>ActiveDirectoryドメインエントリー</summary>
        Private myEntry As String

        ''' <summary>ActiveDirectoryドメイン設定</summary>
        Private myActiveDirectoryDomain As String

        ''' <summary>
        ''' ActiveDirectoryドメイン設定インデックスプロパティ
        ''' </summary>
        Public Property Index() As String
            Get
                ' The index, entry flag and domain are all kept as strings. The constructor sets
                ' them to "1", "False" and "".
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' ActiveDirectoryドメインエントリープロパティ
        ''' </summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property
        ''' <summary>
        ''' ActiveDirectoryドメイン設定プロパティ
        ''' </summary>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' 初期化処理を行います。
        ''' </summary>
        Public Sub New()
            '初期値の設定

            'ActiveDirectoryドメイン設定インデックス
            myIndex = "1"

            'ActiveDirectoryドメインエントリー
            myEntry = "False"

            'ActiveDirectoryドメイン設定
            myActiveDirectoryDomain = ""
        End Sub

        ''' <summary>
        ''' 自クラスのコピーを返します。
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' All three fields are strings, so copying their values is enough to build the clone.
            Dim cln As New CActiveDirectoryDomainInfo

            With cln
                '変数設定
                .Index = Index
                .Entry = Entry
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With

            Return cln
        End Function

        ''' <summary>
        ''' 自クラスと比較を行います。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' All three strings are compared with String.Equals, which is case-sensitive. objInfo
            ' and this object's three values must not be Nothing.
            With objInfo
                'Index
                If Me.Index.Equals(.Index) = False Then Return False
                'Entry
                If Me.Entry.Equals(.Entry) = False Then Return False
                'ActiveDirectoryDomain
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False

            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
