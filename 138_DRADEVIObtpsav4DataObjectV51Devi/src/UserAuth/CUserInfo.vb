' Holds one authenticated user's record and turns it into tab-separated export text. The record is
' made of settings, a counter block and device authentication data, plus an edit flag that marks
' the entry's state in an editing list. Copy and Equals hand each part to that part's own Copy or
' Equals. The shared constructor fixes the column names once, and GetPackageDataRecord and
' GetAuthDataPackageDataRecord must emit their values in exactly that order so each record lines
' up under GetPackageHeader or GetAuthDataPackageHeader. HasAuthData checks that the stored
' authentication data has the length a given authentication type requires.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports System.Text

Namespace UserAuth

    ''' <summary>ユーザー認証機能 ユーザー情報</summary>
    <XmlType("UserInfo")> Public Class CUserInfo
        ''' <summary>認証ユーザー各種設定</summary>
        Public Property AuthUserSetting() As CAuthUserSetting
            ' プライベート変数へ取得・設定
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                Me.myAuthUserSetting = Value
            End Set
        End Property
        Private myAuthUserSetting As CAuthUserSetting

        ''' <summary>カウンター</summary>
        Public Property AuthCounter() As CAuthCounter
            ' プライベート変数へ取得・設定
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As CAuthCounter)
                Me.myAuthCounter = Value
            End Set
        End Property
        Private myAuthCounter As CAuthCounter

        ''' <summary> 認証機器データ</summary>
        Public Property UserAuthData() As CUserAuthData
            ' プライベート変数へ取得・設定
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As CUserAuthData)
                Me.myUserAuthData = Value
            End Set
        End Property
        Private myUserAuthData As CUserAuthData

        ''' <summary>編集フラグ</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            ' プライベート変数へ取得・設定
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>プロパティ クラス(デフォルトコンストラクタ)</summary>
        Public Sub New()
            ' Copy, Equals and the export methods dereference these three parts without checking
            ' for Nothing, so every new instance gets fresh objects here. The NotRegistered flag
            ' makes IsEntry, IsEdited and IsExist return False until the flag is changed.
            myAuthUserSetting = New CAuthUserSetting
            myAuthCounter = New CAuthCounter
            myUserAuthData = New CUserAuthData
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' CStr(False) stores the text "False", so IsExecuteCounterClear can parse the initial
            ' value back to False.
            myExecuteCounterClear = CStr(False)
        End Sub

        ''' <summary>Copy</summary>
        ''' <returns>CUserInfo</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            ' The three parts are cloned through their own Copy methods, so the result should not
            ' share those part objects with this one. IsDisplayValue is copied by hand because it
            ' is excluded from XML serialization and would otherwise be lost in a copy.
            Dim _new As New CUserInfo
            With _new
                .AuthUserSetting = AuthUserSetting.Copy
                .AuthCounter = AuthCounter.Copy
                .UserAuthData = UserAuthData.Copy
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                .IsDisplayValue = IsDisplayValue
            End With
            Return _new
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Compares the three parts and the counter-clear text only; two entries that differ
            ' just in EditFlag or IsDisplayValue count as equal. objInfo must not be Nothing,
            ' since its members are read at once. The text comparison is case-sensitive, so "True"
            ' and "true" differ here even though IsExecuteCounterClear reads both as True.
            With objInfo
                If Not AuthUserSetting.Equals(.AuthUserSetting) Then
                    Return False
                End If
                If Not AuthCounter.Equals(.AuthCounter) Then
                    Return False
                End If
                If Not UserAuthData.Equals(.UserAuthData) Then
                    Return False
                End If
                If Not ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>デフォルト設定にする</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the settings and counter parts in place, but UserAuthData is left untouched.
            ' Unlike the constructor, this also restores IsDisplayValue to True.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub

        ''' <summary>リストに項目が存在しているか返す</summary>
        ''' <returns>存在している場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' An entry counts as present in the list when it is Modified, Appended, Deleted or
            ' Registered. NotRegistered, the error flags and any other value give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted, _
                     CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>リストに編集項目が存在しているか返す</summary>
        ''' <returns>存在している場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' This is the same set as IsEntry without Registered, so an entry that is registered
            ' but unchanged is not reported as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>存在しているエラー項目を返す</summary>
        ''' <returns>存在している場合True</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate mark an entry as being in error.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>リストに適用可能な項目が存在しているか返す</summary>
        ''' <returns>存在している場合True</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' The non-short-circuit Or calls both checks. The result is True for any entry or
            ' error flag and False only for NotRegistered and flags in neither set.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>項目が削除されているか返す</summary>
        ''' <returns>存在している場合True</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' The collection's IsCardIdDuplicate uses this to skip deleted entries when comparing
            ' card data.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>"カウンタークリア"設定状態を取得・設定</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' This Boolean view is rebuilt from the stored text on every read. CBool throws if
                ' that text is neither Boolean nor numeric, for example an empty string.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", which keeps the stored text parseable by the
                ' getter.
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property
        ''' <summary>"カウンタークリア"設定状態格納変数</summary>
        Public Property ExecuteCounterClear() As String
            Get
                ' Because the Boolean view is XmlIgnore'd, this text property is the form that
                ' reaches XML. Any string can be set here, including one CBool cannot read.
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property
        Private myExecuteCounterClear As String

        ''' <summary>グリッドへの表示有無を取得・設定</summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property
        ''' <summary>グリッドへの表示有無を格納する変数</summary>
        Private myIsDisplay As Boolean = True

#Region "エクスポート/インポート用"
        ''' <summary>
        ''' These are the column names of the user export record, in the order GetPackageDataRecord
        ''' writes its 52 values.
        ''' </summary>
        Private Shared m_PackageDataName As Collections.Specialized.StringCollection
        ''' <summary>
        ''' These are the column names of the authentication-data record, in the order
        ''' GetAuthDataPackageDataRecord writes its seven values.
        ''' </summary>
        Private Shared m_AuthPackageDataName As Collections.Specialized.StringCollection
        ''' <summary>
        ''' The shared constructor runs once before the class is first used, so both name lists are
        ''' always filled before either header method reads them.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New Collections.Specialized.StringCollection
            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")         'ユーザータイプ
            m_PackageDataName.Add("Address")             'アドレス
            m_PackageDataName.Add("UserName")          'ユーザー名
            m_PackageDataName.Add("Password")          'パスワード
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
            m_PackageDataName.Add("EnableWebBrowser") '設定 ブラウザ機能の使用許可の設定
            m_PackageDataName.Add("EnableAuthDevice")               '設定 機器登録・解除の設定
            m_PackageDataName.Add("EnableMobilePrint")             '設定 モバイルプリントの設定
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
            m_AuthPackageDataName = New Collections.Specialized.StringCollection
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")
        End Sub

        ''' <summary>パッケージヘッダー文字列を返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim s As New Text.StringBuilder
            Dim idx As Integer
            ' A tab follows every name except the last; for the names A, B, C this yields
            ' "A<Tab>B<Tab>C" with no trailing tab. The final Append assumes at least one name,
            ' which the shared constructor guarantees.
            For idx = 0 To m_PackageDataName.Count - 2
                s.Append(m_PackageDataName(idx) + ControlChars.Tab)
            Next
            s.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return s.ToString
        End Function

        ''' <summary>認証データパッケージヘッダー文字列を返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDataPackageHeader() As String
            Dim s As New Text.StringBuilder
            Dim idx As Integer
            For idx = 0 To m_AuthPackageDataName.Count - 2
                s.Append(m_AuthPackageDataName(idx) + ControlChars.Tab)
            Next
            s.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return s.ToString
        End Function

        ''' <summary>パッケージデータレコード文字列を返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' The optional IsAppend flag is written into the column headed CreateConditionAuto.
            Dim groupCount As Integer
            Dim s As New Text.StringBuilder
            '認証情報系　全1列
            s.Append(AuthUserSetting.AuthNo + ControlChars.Tab) 'No
            s.Append(AuthUserSetting.UserType + ControlChars.Tab)
            s.Append(AuthUserSetting.Address + ControlChars.Tab)
            s.Append(AuthUserSetting.UserName + ControlChars.Tab)
            s.Append(AuthUserSetting.Password + ControlChars.Tab)
            s.Append(AuthUserSetting.ServerName + ControlChars.Tab)
            s.Append(AuthUserSetting.TrackID + ControlChars.Tab)
            s.Append(AuthUserSetting.TrackName + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnablePrint + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnablePrintSend + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnableScan + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnableCopy + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnableFaxSend + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnableBox + ControlChars.Tab)
            s.Append(AuthUserSetting.BoxNumberLimit.LimitOn + ControlChars.Tab)
            s.Append(AuthUserSetting.BoxNumberLimit.Limit + ControlChars.Tab)
            s.Append(AuthUserSetting.TotalPrint.LimitOn + ControlChars.Tab)
            s.Append(AuthUserSetting.TotalPrint.Limit + ControlChars.Tab)
            s.Append(AuthUserSetting.BwPrint.LimitOn + ControlChars.Tab)
            s.Append(AuthUserSetting.BwPrint.Print + ControlChars.Tab)
            s.Append(AuthUserSetting.BwPrint.Limit + ControlChars.Tab)
            s.Append(AuthUserSetting.ColorPrint.LimitOn + ControlChars.Tab)
            s.Append(AuthUserSetting.ColorPrint.Print + ControlChars.Tab)
            s.Append(AuthUserSetting.ColorPrint.Limit + ControlChars.Tab)
            s.Append(AuthUserSetting.ColorSend.Send + ControlChars.Tab)
            s.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + ControlChars.Tab)
            s.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + ControlChars.Tab)
            s.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + ControlChars.Tab)
            ' The reference groups are flattened into two parallel colon-separated columns, one
            ' for group numbers and one for enable flags.
            Dim groupEnable As Text.StringBuilder
            Dim groupNo As New Text.StringBuilder
            groupCount = AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            ' Everything but the last item gets a trailing colon, and the last is appended alone.
            ' For group numbers 1 and 3 this gives "1:3".
            For i As Integer = 0 To groupCount - 2
                groupNo.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")
            Next
            ' With an empty group list nothing is appended, but the tab that follows is still
            ' written. The column is therefore empty rather than missing.
            If groupCount > 0 Then
                groupNo.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(groupCount - 1).ReferGroupNo)
            End If
            s.Append(groupNo.ToString)
            s.Append(ControlChars.Tab)
            ' The flags are built in the same order as the numbers, so position n in each column
            ' refers to the same group, for example "1:3" alongside "True:False".
            groupEnable = New Text.StringBuilder
            For i As Integer = 0 To groupCount - 2
                groupEnable.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable + ":")
            Next
            If groupCount > 0 Then
                groupEnable.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(groupCount - 1).Enable)
            End If
            s.Append(groupEnable.ToString)
            s.Append(ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnableScanToUsb + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnableAddressManualInput + ControlChars.Tab)
            s.Append(AuthUserSetting.IconID + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + ControlChars.Tab)
            s.Append(AuthUserSetting.FunctionLimit.EnableWebBrowser + ControlChars.Tab) 'Web Browser
            s.Append(AuthUserSetting.FunctionLimit.EnableAuthDevice + ControlChars.Tab) 'Auth Device
            s.Append(AuthUserSetting.FunctionLimit.EnableMobilePrint + ControlChars.Tab) 'Mobile Print
            s.Append(AuthUserSetting.FunctionLimit.EnableUsbRead + ControlChars.Tab) 'USBメモリースキャン設定
            s.Append(AuthUserSetting.AccountStop + ControlChars.Tab) 'アカウント使用停止(スロット数0)
            s.Append(IsAppend.ToString + ControlChars.Tab) '新規作成条件
            ' This column records whether a password is present: Nothing gives "False", and any
            ' other value, an empty string included, gives "True".
            If AuthUserSetting.Password Is Nothing Then
                s.Append(Boolean.FalseString)
            Else
                s.Append(Boolean.TrueString)
            End If
            s.Append(ControlChars.Tab) 'パスワード変更フラグ
            s.Append(AuthUserSetting.FunctionLimit.EnablePrint2 + ControlChars.Tab) 'Print(2nd)
            s.Append(AuthUserSetting.FunctionLimit.EnablePrintSend2 + ControlChars.Tab) 'Print & Send(2nd)
            s.Append(AuthUserSetting.FunctionLimit.EnableScan2 + ControlChars.Tab) 'Scan(2nd)
            s.Append(AuthUserSetting.FunctionLimit.EnableCopy2 + ControlChars.Tab) 'Copy(2nd)
            s.Append(AuthUserSetting.FunctionLimit.EnableFaxSend2 + ControlChars.Tab) 'Fax & Internet Fax Send(2nd)
            s.Append(AuthUserSetting.CopyCustomPattern.Enable + ControlChars.Tab) 'コピー初期状態設定(Enable)
            ' When the pattern is disabled, a bare tab is written so that the pattern column stays
            ' in place as an empty field.
            If AuthUserSetting.CopyCustomPattern.IsEnable Then
                s.Append(AuthUserSetting.CopyCustomPattern.CustomPattern + ControlChars.Tab) 'コピー初期状態設定(機能)
            Else
                s.Append(ControlChars.Tab)
            End If
            s.Append(AuthUserSetting.ScanCustomPattern.Enable + ControlChars.Tab) 'スキャン初期状態設定(Enable)
            If AuthUserSetting.ScanCustomPattern.IsEnable Then
                s.Append(AuthUserSetting.ScanCustomPattern.CustomPattern + ControlChars.Tab) 'スキャン初期状態設定(機能)
            Else
                s.Append(ControlChars.Tab)
            End If
            ' OrElse means an empty track name writes "Off" without consulting
            ' IsSynchronizedTrack; a name is written only when it is non-empty and the track is
            ' enabled.
            If String.IsNullOrEmpty(AuthUserSetting.SynchronizedTrack) OrElse Not AuthUserSetting.IsSynchronizedTrack Then
                s.Append("Off" + ControlChars.Tab) '連携トラック
            Else
                s.Append(AuthUserSetting.SynchronizedTrack + ControlChars.Tab) '連携トラック
            End If
            ' This is the last column and has no trailing tab. Only "Public" or "Delete" are ever
            ' written, with an empty value treated as "Public" and any other value as "Delete".
            If String.IsNullOrEmpty(AuthUserSetting.BoxOperation) OrElse AuthUserSetting.BoxOperation = "Public" Then
                s.Append("Public") 'アクセス先ボックス自動作成
            Else
                s.Append("Delete")
            End If
            Return s.ToString
        End Function

        ''' <summary>認証データパッケージデータレコード文字列を返す</summary>
        ''' <param name="sDeviceAuthMethod">認証方式</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            ' Builds one authentication-data line under the GetAuthDataPackageHeader columns; the
            ' method name comes from the caller rather than from this object.
            Dim dataSize As Integer
            Dim s As New Text.StringBuilder
            dataSize = 0
            ' The size is half the character length of the chosen data string. Convert.ToInt32
            ' rounds a .5 result to the even integer, so 7 characters give 4 and 5 give 2. Calling
            ' Equals on the literal lets a Nothing area fall through to the final branch, which
            ' uses AuthData.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                dataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                dataSize = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
            Else
                dataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            End If
            ' UserAuthData.AuthNo fills the column named UserNo.
            s.Append(UserAuthData.AuthNo + ControlChars.Tab)
            s.Append(sDeviceAuthMethod + ControlChars.Tab)
            s.Append(UserAuthData.CardType + ControlChars.Tab)
            s.Append(CStr(dataSize) + ControlChars.Tab)
            ' The area is chosen exactly as for the size, so the size column and the data column
            ' always describe the same string.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                s.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + ControlChars.Tab)
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                s.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) + ControlChars.Tab)
            Else
                s.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + ControlChars.Tab)
            End If
            ' The last two columns are separated by a tab, and nothing follows the area value.
            s.Append(UserAuthData.BiometricAuthDeviceType)
            s.Append(ControlChars.Tab)
            s.Append(UserAuthData.AuthDataArea)
            Return s.ToString
        End Function

#End Region

        ''' <summary>認証データが認証方式に合ったサイズで登録されているか返す</summary>
        ''' <param name="deviceAuthType">認証方式</param>
        ''' <param name="sBioType">生体認証装置の種類</param>
        ''' <returns>登録されている場合True</returns>
        ''' <remarks></remarks>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            ' Checks run in order: any failing step returns False at once. A type not listed in
            ' the Select below passes once data exists and the type is not None.
            If UserAuthData Is Nothing Then
                Return False
            End If
            ' False only when both data strings are Nothing or empty; one non-empty string is
            ' enough to continue.
            If UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0 Then
                If UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0 Then
                    Return False
                End If
            End If
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If
            Dim dataSize As Integer = 0
            ' Unlike the export, this choice ignores AuthDataArea: AuthData is measured whenever
            ' it is non-empty, and AuthData2 only otherwise.
            If UserAuthData.AuthData IsNot Nothing AndAlso UserAuthData.AuthData.Length > 0 Then
                dataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            Else
                dataSize = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
            End If
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' This writes to UserAuthData as a side effect, filling an empty device type
                    ' from sBioType. With the default sBioType the type stays empty and the 376
                    ' rule below applies.
                    If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                        UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    ' Au102 requires a size of 536. Au101 and every other device type require 376.
                    If UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If dataSize <> 376 Then
                            Return False
                        End If
                    ElseIf UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If dataSize <> 536 Then
                            Return False
                        End If
                    Else
                        If dataSize <> 376 Then
                            Return False
                        End If
                    End If
                ' For example, a 16-character data string gives a size of 8 and passes this case.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If dataSize <> 8 Then
                        Return False
                    End If
                ' Mifare requires a size of 4.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If dataSize <> 4 Then
                        Return False
                    End If
                ' Hid, HidIClass, MifarePid and LegicPid each require a size of 16.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If dataSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If dataSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If dataSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If dataSize <> 16 Then
                        Return False
                    End If
                ' Ssfc, FcfGeneral and FcfCampus each require a size of 272.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If dataSize <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If dataSize <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If dataSize <> 272 Then
                        Return False
                    End If
            End Select
            Return True
        End Function
    End Class

End Namespace
