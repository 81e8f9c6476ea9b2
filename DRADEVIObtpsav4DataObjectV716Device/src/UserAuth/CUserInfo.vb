' Holds one user's authentication record: the user settings, counter and authentication-data
' parameter objects, an edit-state flag, a counter-clear flag kept as text and a display flag,
' with edit-state predicates read from the flag. For tab-separated export, a shared constructor
' fills two column-name lists; GetPackageHeader and GetAuthDataPackageHeader join them, and
' GetPackageDataRecord and GetAuthDataPackageDataRecord write matching rows, each optionally led
' by a network-type column. Before the authentication-data row is written, PrepareAuthData maps
' the device type through ConvertAuthDataType and pads AuthData in place with F characters.
' HasAuthData separately checks the data's byte length against the size each device type requires.
Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth
    ''' <summary>
    ''' ユーザー情報を保持するクラス 
    ''' </summary>
    <XmlTypeAttribute("UserInfo")> _
      Public Class CUserInfo

#Region "メンバ"

        ''' <summary>
        ''' ユーザー認証設定
        ''' </summary>
        Private myAuthUserSetting As Parameter.CAuthUserSetting
        ''' <summary>
        ''' カウンター
        ''' </summary>
        Private myAuthCounter As Parameter.CAuthCounter
        ''' <summary>
        ''' ユーザー認証データ
        ''' </summary>
        Private myUserAuthData As Parameter.CUserAuthData
        ''' <summary>
        ''' 編集状況
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag
        '2024/01/09 Add S -->
        ''' <summary>
        ''' カウンタークリアの実行確認
        ''' </summary>
        Private myExecuteCounterClear As String
        '2024/01/09 Add E -->
        '2024/02/14 Add S -->
        ''' <summary>
        ''' ディスプレイ表示の有効化状態
        ''' </summary>
        Private myIsDisplay As Boolean = True
        '2024/02/14 Add E -->

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' アクセサ：ユーザー認証設定
        ''' </summary>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return Me.myAuthUserSetting
            End Get
            Set(value As Parameter.CAuthUserSetting)
                ' Copy, Equals, SetDefault and GetPackageDataRecord all call into this object
                ' without a null check, so it must not be set to Nothing.
                Me.myAuthUserSetting = value
            End Set
        End Property

        ''' <summary>
        ''' アクセサ：カウンタ
        ''' </summary>
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return Me.myAuthCounter
            End Get
            Set(value As Parameter.CAuthCounter)
                ' Copy, Equals and SetDefault dereference the counter too, so it must stay
                ' non-null.
                Me.myAuthCounter = value
            End Set
        End Property

        ''' <summary>
        ''' アクセサ：ユーザー認証データ
        ''' </summary>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return Me.myUserAuthData
            End Get
            Set(value As Parameter.CUserAuthData)
                ' HasAuthData tolerates Nothing here, but Copy, Equals, PrepareAuthData and
                ' GetAuthDataPackageDataRecord do not.
                Me.myUserAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' アクセサ：編集状況
        ''' </summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(value As Device.Common.CEnumDefine.EEditFlag)
                ' The value set here decides the results of IsEntry, IsEdited, IsError, IsDeleted
                ' and IsExist.
                Me.myEditFlag = value
            End Set
        End Property

        '2024/01/09 Add S -->
        ''' <summary>
        ''' アクセサ：カウンタークリアの実行確認
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(value As String)
                ' Stored as text for XML; IsExecuteCounterClear runs CBool on it, so it must hold
                ' Boolean words or numeric text, and Equals calls Equals on it, so it must not be
                ' Nothing.
                Me.myExecuteCounterClear = value
            End Set
        End Property
        '2024/01/09 Add E -->

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three parameter objects are created here, which is what lets the other members
            ' dereference them freely.
            myAuthUserSetting = New Parameter.CAuthUserSetting()
            myAuthCounter = New Parameter.CAuthCounter()
            myUserAuthData = New Parameter.CUserAuthData()
            ' A new user starts as NotRegistered, which is not named in the cases of any
            ' edit-state predicate; the display flag gets True from its field initialiser.
            myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            '2024/01/09 Add S -->
            myExecuteCounterClear = CStr(False)
            '2024/01/09 Add E -->
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' コピーインスタンスを返す
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CUserInfo
            ' Deep copies the three parameter objects through their own Copy and copies the flags,
            ' including the display flag that XML serialisation skips.
            Return New DataObjectV716.Device.UserAuth.CUserInfo With {.AuthUserSetting = Me.AuthUserSetting.Copy, .AuthCounter = Me.AuthCounter.Copy, .UserAuthData = Me.UserAuthData.Copy, .EditFlag = Me.EditFlag, .ExecuteCounterClear = Me.ExecuteCounterClear, .IsDisplayValue = Me.IsDisplayValue}
        End Function

        '2018/01/25 Add Start -->
        ''' <summary>
        ''' インスタンスの比較
        ''' </summary>
        ''' <param name="objInfo">CUserInfo</param>
        ''' <returns>True:等しい/False:等しくない</returns>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean

            ' Compares the three parameter objects and the counter-clear text, stopping at the
            ' first mismatch; EditFlag and the display flag are ignored. objInfo must not be
            ' Nothing.
            Dim objTmpInfo As CUserInfo = objInfo

            If Not Me.AuthUserSetting.Equals(objTmpInfo.AuthUserSetting) Then
                Return False : End If

            If Not Me.AuthCounter.Equals(objTmpInfo.AuthCounter) Then
                Return False : End If

            If Not Me.UserAuthData.Equals(objTmpInfo.UserAuthData) Then
                Return False : End If

            If Not Me.ExecuteCounterClear.Equals(objTmpInfo.ExecuteCounterClear) Then
                Return False : End If

            ' Clearing the local reference does not affect the caller's object.
            objTmpInfo = Nothing
            Return True
        End Function
        '2018/01/25 Add End <--

        ''' <summary>
        ''' デフォルトをセットする
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the setting and counter objects in place, so references already handed out
            ' see the defaults; UserAuthData keeps its current contents.
            Me.myAuthUserSetting.SetDefault()
            Me.myAuthCounter.SetDefault()
            Me.myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            ' Restores the same flag values that the constructor and field initialiser give a new
            ' instance.
            Me.myIsDisplay = True
        End Sub

        ''' <summary>
        ''' エントリー状態であるか
        ''' </summary>
        ''' <returns>エントリー状態であるか</returns>
        Public Function IsEntry() As Boolean

            ' Entry, Entried, Edited and NotEdited count as entries; Deleted is not named here,
            ' unlike in the track item's IsEntry.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Entry, _
                    Device.Common.CEnumDefine.EEditFlag.Entried, _
                    Device.Common.CEnumDefine.EEditFlag.Edited, _
                    Device.Common.CEnumDefine.EEditFlag.NotEdited
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 変更されているか
        ''' </summary>
        ''' <returns>変更されているか</returns>
        Public Function IsEdited() As Boolean

            ' The entry states minus NotEdited, so an edited user is always an entry as well.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Entry, _
                    Device.Common.CEnumDefine.EEditFlag.Entried, _
                    Device.Common.CEnumDefine.EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' エラー状態であるか
        ''' </summary>
        ''' <returns>エラー状態であるか</returns>
        Public Function IsError() As Boolean

            ' Err_Entry and Err_NotEntry are the only error states, and neither is named in
            ' IsEntry.
            Select Case Me.myEditFlag

                Case Device.Common.CEnumDefine.EEditFlag.Err_Entry, _
                    Device.Common.CEnumDefine.EEditFlag.Err_NotEntry
                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' 見かけ上存在するか
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates; neither has side effects, so the result is just their
            ' union.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' 削除されているか
        ''' </summary>
        ''' <returns>削除状態であるか</returns>
        Public Function IsDeleted() As Boolean

            ' Deleted is tested only here; it is not named in IsEntry, IsEdited or IsError.
            Select Case Me.myEditFlag

                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        '2024/01/09 Add S -->
        ''' <summary>
        ''' プロパティ：カウンタークリアの実行確認
        ''' </summary>
        <XmlIgnore()>
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool reads "True" or "False" in any letter case and numeric text, where zero is
                ' False; other text throws InvalidCastException.
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(value As Boolean)
                ' CStr of a Boolean writes "True" or "False", which the getter reads back
                ' unchanged.
                Me.myExecuteCounterClear = CStr(value)
            End Set
        End Property
        '2024/01/09 Add E -->

        '2024/02/14 Add S -->
        ''' <summary>
        ''' ディスプレイ表示の有効化状態の取得/設定
        ''' </summary>
        ''' <returns>ディスプレイ表示の有効化状態</returns>
        <XmlIgnore()>
        Public Property IsDisplayValue As Boolean
            Get
                ' XmlIgnore keeps this out of XML, so a deserialised user has the field
                ' initialiser's True here.
                Return myIsDisplay
            End Get
            Set(value As Boolean)
                myIsDisplay = value
            End Set
        End Property
        '2024/02/14 Add E -->

#End Region

#Region "散布図用ヘッダー取得処理"

        ''' <summary>
        ''' 保持している設定値をCSVエクスポート用パッケージヘッダに換算する。
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' 保持している設定値をCSVエクスポート時用パッケージヘッダに換算する。
        ''' </summary>
        Private Shared m_AuthPackageDataName As StringCollection

        ''' <summary>
        ''' パッケージヘッダーの静的作成
        ''' </summary>
        Shared Sub New()

            ' The runtime runs this shared constructor once, before the first shared call or
            ' instance creation, so both lists are full before any header or record method reads
            ' them. The order of these 57 Add calls is the column order of GetPackageDataRecord; a
            ' new column must be added at the same position in both.
            m_PackageDataName = New StringCollection()
            'AuthID
            m_PackageDataName.Add("AuthNo")
            'UserType
            m_PackageDataName.Add("UserType")
            '2009/02/13
            'Address
            m_PackageDataName.Add("Address")
            'UserName
            m_PackageDataName.Add("UserName")
            'Password
            m_PackageDataName.Add("Password")
            'PINCode
            m_PackageDataName.Add("PINCode")
            'ServerName
            m_PackageDataName.Add("ServerName")
            'TrackID
            m_PackageDataName.Add("TrackID")
            'TrackName
            m_PackageDataName.Add("TrackName")
            '2012/12/04 Add
            'EnablePrint
            m_PackageDataName.Add("EnablePrint")
            'EnablePrintSend
            m_PackageDataName.Add("EnablePrintSend")
            'EnableScan
            m_PackageDataName.Add("EnableScan")
            'EnableCopy
            m_PackageDataName.Add("EnableCopy")
            'EnableFaxSend
            m_PackageDataName.Add("EnableFaxSend")
            'EnableBox
            m_PackageDataName.Add("EnableBox")

            '2013.3.18 追加
            'BoxNumberLimitOn
            m_PackageDataName.Add("BoxNumberLimitOn")
            'BoxNumberLimit
            m_PackageDataName.Add("BoxNumberLimit")

            'TotalPrintLimitOn
            m_PackageDataName.Add("TotalPrintLimitOn")
            'TotalPrintLimit
            m_PackageDataName.Add("TotalPrintLimit")

            'BwPrintLimitOn
            m_PackageDataName.Add("BwPrintLimitOn")
            'BwPrintPrint
            m_PackageDataName.Add("BwPrintPrint")
            'BwPrintLimit
            m_PackageDataName.Add("BwPrintLimit")

            'ColorPrintLimitOn
            m_PackageDataName.Add("ColorPrintLimitOn")
            'ColorPrintPrint
            m_PackageDataName.Add("ColorPrintPrint")
            'ColorPrintLimit
            m_PackageDataName.Add("ColorPrintLimit")

            'ColorSend
            m_PackageDataName.Add("ColorSend")
            'EnableReferLevel
            m_PackageDataName.Add("EnableReferLevel")
            'ReferLevel
            m_PackageDataName.Add("ReferLevel")

            'EnableReferGroup
            m_PackageDataName.Add("EnableReferGroup")
            'ReferGroupNoList
            m_PackageDataName.Add("ReferGroupNoList")
            'ReferGroupEnableList
            m_PackageDataName.Add("ReferGroupEnableList")

            ' These three columns sit between the refer-group lists and EnablePrintColorJobLimit,
            ' matching the order in which the record writes EnableScanToUsb,
            ' EnableAddressManualInput and IconID.
            m_PackageDataName.Add("EnableScanToUsb")
            '2023/10/02 Modify
            m_PackageDataName.Add("EnableAddressManualInput")
            ' IconID is the only one of the three not taken from FunctionLimit; the record reads
            ' it directly from the user settings.
            m_PackageDataName.Add("IconID")
            '2023/10/02 Modify

            '2015.6.15 追加
            'EnablePrintColorJobLimit
            m_PackageDataName.Add("EnablePrintColorJobLimit")

            'EnableWebBrowser
            m_PackageDataName.Add("EnableWebBrowser")

            '2016.06.08 Add Start
            'EnableAuthDevice
            m_PackageDataName.Add("EnableAuthDevice")

            'EnableMobilePrint
            m_PackageDataName.Add("EnableMobilePrint")

            'EnableUsbRead
            m_PackageDataName.Add("EnableUsbRead")
            '2016.06.08 Add End

            'ALIF17.06.23 Start
            'アカウントストップ
            m_PackageDataName.Add("AccountStop")
            'ALIF17.06.23 End

            'IsAppend
            m_PackageDataName.Add("CreateConditionAuto")

            'パスワード変更要求
            m_PackageDataName.Add("ChangePassFlg")

            '2019/1/18 Add S -->
            '2 Start
            'EnablePrint2
            m_PackageDataName.Add("EnablePrint2")
            'EnablePrintSend2
            m_PackageDataName.Add("EnablePrintSend2")
            'EnableScan2
            m_PackageDataName.Add("EnableScan2")
            'EnableCopy2
            m_PackageDataName.Add("EnableCopy2")
            'EnableFaxSend2
            m_PackageDataName.Add("EnableFaxSend2")
            '2 End

            'Copy CustomPattern Start
            '設定値
            m_PackageDataName.Add("CopyCustomPatternEnable")
            'カスタムパターン値
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            'Copy CustomPattern End

            'Scan CustomPattern Start
            '設定値
            m_PackageDataName.Add("ScanCustomPatternEnable")
            'カスタムパターン値
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")
            'Scan CustomPattern End
            '2019/1/18 Add E <--

            '2022/10/10 Add S -->
            'Login Link Track Num Start
            '設定値
            m_PackageDataName.Add("SynchronizedTrack")
            'Login Link Track Num End
            '2022/10/10 Add E <--

            '2024/01/09 Add S -->
            'Login Link Track Box Operation Start
            '設定値
            m_PackageDataName.Add("BoxOperation")
            'Login Link Track Box Operation End
            '2024/01/09 Add E <--

            ''2023/08/02 Add S -->
            'EnableFileUpload
            m_PackageDataName.Add("EnableFileUpload")
            'EnableFileDownload
            m_PackageDataName.Add("EnableFileDownload")
            ''2023/08/02 Add E <--

            ''2023/09/25 Add S -->
            'EmpowermentAuthorityAdmin
            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            'EmpowermentAuthorityBoxAdmin
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")
            ''2023/09/25 Add E <--

            '認証データパッケージヘッダーフィールド名称
            m_AuthPackageDataName = New StringCollection()

            'UserNo
            m_AuthPackageDataName.Add("UserNo")
            'DeviceAuthMethod
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            'CardType
            m_AuthPackageDataName.Add("CardType")
            'AuthDataSize
            m_AuthPackageDataName.Add("AuthDataSize")
            'AuthData
            m_AuthPackageDataName.Add("AuthData")
            'BiometricAuthDeviceType
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            'AuthDataArea
            m_AuthPackageDataName.Add("AuthDataArea")

        End Sub

        ''' <summary>
        ''' 保持している設定値をCSVエクスポート用パッケージヘッダに換算する。
        ''' </summary>
        ''' <remarks>
        ''' （概要）
        ''' 保持している設定値をCSVエクスポート用パッケージヘッダに換算する。
        ''' </remarks>
        ''' <history>
        ''' [履歴]　2009.02.13　Address追加
        ''' [履歴]　2016.05.24　EnableAuthDevice追加
        ''' [履歴]　2016.05.24　EnableMobilePrint追加
        ''' [履歴]　2016.05.24　EnableUsbRead追加
        ''' </history>
        Public Shared Function GetPackageHeader(Optional isVLAN As Boolean = False) As String
            ' With isVLAN True a NetworkType column comes first; GetPackageDataRecord adds its NW2
            ' value only when given the same flag, so header and rows must be built with the same
            ' isVLAN.
            Dim strBld As StringBuilder = New StringBuilder()

            If isVLAN = True Then
                strBld.Append("NetworkType" + vbTab)
            End If

            'VLAN対応Add Start

            Dim iCount As Integer
            ' Every name but the last gets a trailing tab and the last is appended bare, so the
            ' line has no trailing tab; the list is never empty, since the shared constructor
            ' fills it.
            For iCount = 0 To m_PackageDataName.Count - 2
                strBld.Append(m_PackageDataName(iCount) + vbTab)
            Next
            'VLAN対応Add End
            strBld.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return strBld.ToString()

        End Function

        ''' <summary>
        ''' 保持している設定値をCSVエクスポート用認証データパッケージヘッダに換算する。
        ''' </summary>
        ''' <remarks>
        ''' （概要）
        ''' 保持している設定値をCSVエクスポート用認証データパッケージヘッダに換算する。
        ''' </remarks>
        ''' <history>
        ''' [履歴]2011.05.09
        ''' </history>
        Public Shared Function GetAuthDataPackageHeader(Optional isVLAN As Boolean = False) As String
            ' Builds the seven-column header for authentication-data rows in the same way, with
            ' the same optional NetworkType column.
            Dim strBld As StringBuilder = New StringBuilder()
            If isVLAN = True Then
                strBld.Append("NetworkType" + vbTab)
            End If

            'VLAN対応Add Start
            Dim iCount As Integer
            For iCount = 0 To m_AuthPackageDataName.Count - 2
                strBld.Append(m_AuthPackageDataName(iCount) + vbTab)
            Next
            'VLAN対応Add End

            strBld.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return strBld.ToString()
        End Function

        ''' <summary>
        ''' 保持している設定値をCSVエクスポート用パッケージ形式に換算する。
        ''' </summary>
        ''' <param name="IsAppend">CSVエクスポートの書き込みモード</param>
        ''' <remarks>
        ''' （概要）
        ''' 保持している設定値をCSVエクスポート用パッケージ形式に換算する。
        ''' </remarks>
        ''' <history>
        ''' [履歴]　2009.02.13　Address追加
        ''' [履歴]　2016.05.24　EnableAuthDevice追加
        ''' [履歴]　2016.05.24　EnableMobilePrint追加
        ''' [履歴]　2016.05.24　EnableUsbRead追加
        ''' [履歴]　2019.01.18  Copy1 2 カスタムパターン追加
        ''' </history>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False, Optional ByVal isVLAN As Boolean = False) As String

            ' Writes the 57 values in header order, tab-separated with no tab after the final
            ' BoxAdmin column; each conditional field below still writes its tab, so a row always
            ' has as many columns as the header.
            Dim strBld As StringBuilder = New StringBuilder()

            If isVLAN = True Then
                ' The NW2 text fills the NetworkType column that GetPackageHeader adds for the
                ' same flag.
                strBld.Append("NW2" + vbTab)
            End If

            ' Columns one to nine copy the user's number, type, address, name, password, PIN,
            ' server and track fields as stored.
            strBld.Append(Me.AuthUserSetting.AuthNo + vbTab)
            strBld.Append(Me.AuthUserSetting.UserType + vbTab)
            strBld.Append(Me.AuthUserSetting.Address + vbTab)
            strBld.Append(Me.AuthUserSetting.UserName + vbTab)
            strBld.Append(Me.AuthUserSetting.Password + vbTab)
            strBld.Append(Me.AuthUserSetting.PINCode + vbTab)
            strBld.Append(Me.AuthUserSetting.ServerName + vbTab)
            strBld.Append(Me.AuthUserSetting.TrackID + vbTab)
            strBld.Append(Me.AuthUserSetting.TrackName + vbTab)
            '2012/12/04 Add
            '再仮設定
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + vbTab)
            ' The six function limits here fill EnablePrint through EnableBox; the members ending
            ' in 2 are written later, after ChangePassFlg.
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab)
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + vbTab)
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + vbTab)
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab)
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + vbTab)
            '2012/12/04 Add

            '2013.3.18 追加
            'BoxNumberLimitOn
            strBld.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + vbTab)
            'BoxNumberLimit
            strBld.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + vbTab)
            'TotalPrintLimitOn
            strBld.Append(Me.AuthUserSetting.TotalPrint.LimitOn + vbTab)
            'TotalPrintLimit
            strBld.Append(Me.AuthUserSetting.TotalPrint.Limit + vbTab)
            'BwPrintLimitOn
            strBld.Append(Me.AuthUserSetting.BwPrint.LimitOn + vbTab)
            'BwPrintPrint
            strBld.Append(Me.AuthUserSetting.BwPrint.Print + vbTab)
            'BwPrintLimit
            strBld.Append(Me.AuthUserSetting.BwPrint.Limit + vbTab)
            'ColorPrintLimitOn
            strBld.Append(Me.AuthUserSetting.ColorPrint.LimitOn + vbTab)
            'ColorPrintPrint
            strBld.Append(Me.AuthUserSetting.ColorPrint.Print + vbTab)
            'ColorPrintLimit
            strBld.Append(Me.AuthUserSetting.ColorPrint.Limit + vbTab)
            'ColorSend
            strBld.Append(Me.AuthUserSetting.ColorSend.Send + vbTab)
            'EnableReferLevel
            strBld.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)
            'ReferLevel
            strBld.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab)
            'EnableReferGroup
            strBld.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab)
            'ReferGroupNoList
            Dim strReferGroupNoList As StringBuilder = New StringBuilder
            '2021.1.14 参照グループのストリング変換を廃止(下記コードに変更)
            Dim nCnt As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            ' The refer-group numbers and enable flags are each joined with colons in list order;
            ' with groups numbered 1, 3 and 5 the number column reads 1:3:5. An empty group list
            ' leaves both columns empty, though their tabs are still written.
            Dim ii As Integer
            '2021.1.14 下記コードに編集
            For ii = 0 To nCnt - 2
                strReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(ii).ReferGroupNo + ":")
            Next
            ' Guards the last element, since an empty list has no index nCnt - 1.
            If nCnt > 0 Then
                strReferGroupNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nCnt - 1).ReferGroupNo)
            End If
            strBld.Append(strReferGroupNoList.ToString())
            strBld.Append(vbTab)
            'EnableReferGroupList
            Dim strReferGroupList As StringBuilder = New StringBuilder
            '2021.1.14 下記に編集
            For ii = 0 To nCnt - 2
                ' The enable column uses the same positions as the number column, so the two lists
                ' line up item by item.
                strReferGroupList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(ii).Enable + ":")
            Next
            If nCnt > 0 Then
                strReferGroupList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nCnt - 1).Enable)
            End If
            strBld.Append(strReferGroupList.ToString)
            strBld.Append(vbTab)
            '2014.02.10 Add Start
            'EnableScanToUsb
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab)
            '2023/10/02 Modify S -->
            'EnableAddressManualInput
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab)
            'IconID
            strBld.Append(Me.AuthUserSetting.IconID + vbTab)
            '2023/10/02 Modify S -->
            '2014.02.10 Add End
            '2015.06.09 Add Start
            'EnablePrintColorJobLimit
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)
            '2015.06.09 Add End
            'EnableWebBrowser
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)

            '2016.05.24 Add Start
            'EnableAuthDevice
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)
            'EnableMobilePrint
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)
            'EnableUsbRead
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)
            '2016.05.24 Add End

            'ALIF17.06.23 Start
            'アカウントストップ
            strBld.Append(Me.AuthUserSetting.AccountStop + vbTab)
            'ALIF17.06.23 End

            'IsAppend
            strBld.Append(IsAppend.ToString + vbTab)

            'パスワード変更要求
            If (Me.AuthUserSetting.Password Is Nothing) Then
                ' ChangePassFlg is True whenever a password string exists, even an empty one; only
                ' Nothing gives False.
                strBld.Append(Boolean.FalseString)
            Else
                strBld.Append(Boolean.TrueString)
            End If
            strBld.Append(vbTab)

            '2019/1/18 Add S -->
            '2 Start
            'EnablePrint2
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 + vbTab)
            'EnablePrintSend2
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            'EnableScan2
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 + vbTab)
            'EnableCopy2
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 + vbTab)
            'EnableFaxSend2
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            '2 End

            'Copy CustomPattern Start
            '設定値
            strBld.Append(Me.AuthUserSetting.CopyCustomPattern.Enable + vbTab)
            'カスタムパターン値
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                strBld.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                ' A disabled copy pattern still writes its tab, leaving an empty column so the
                ' later columns keep their positions.
                strBld.Append(vbTab)
            End If
            'Copy CustomPattern End

            'Scan CustomPattern Start
            '設定値
            strBld.Append(Me.AuthUserSetting.ScanCustomPattern.Enable + vbTab)
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                'カスタムパターン値
                strBld.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                ' Same empty-column rule for a disabled scan pattern.
                strBld.Append(vbTab)
            End If
            'Scan CustomPattern End
            '2019/1/18 Add E <--

            '2022/10/10 Add S -->
            'Login Link Track Switch Start
            '設定値
            If Not String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) AndAlso
                Me.AuthUserSetting.IsSynchronizedTrack Then
                ' The synchronised track is written only when it is non-empty and
                ' IsSynchronizedTrack is True; otherwise the column reads Off.
                strBld.Append(Me.AuthUserSetting.SynchronizedTrack + vbTab)
            Else
                strBld.Append("Off" + vbTab)
            End If
            'Login Link Track Switch End
            '2022/10/10 Add E <--

            '2024/01/09 Add S -->
            'Login Link Track Box Operation Start
            '設定値
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse Me.AuthUserSetting.BoxOperation = "Public" Then
                ' Normalises the box operation to Public or Delete: Nothing, empty or "Public"
                ' give Public, and any other value gives Delete.
                strBld.Append("Public" + vbTab)
            Else
                strBld.Append("Delete" + vbTab)
            End If
            'Login Link Track Box Operation End
            '2024/01/09 Add E <--

            ''2023/08/02 Add S -->
            'EnableFileUpload
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableFileUpload + vbTab)
            'EnableFileDownload
            strBld.Append(Me.AuthUserSetting.FunctionLimit.EnableFileDownload + vbTab)
            ''2023/08/02 Add E <--

            ''2023/09/25 Add S -->
            'EmpowermentAuthorityAdmin
            strBld.Append(Me.AuthUserSetting.EmpowermentAuthority.Admin + vbTab)
            'EmpowermentAuthorityBoxAdmin
            strBld.Append(Me.AuthUserSetting.EmpowermentAuthority.BoxAdmin)
            ''2023/09/25 Add E <--

            Return strBld.ToString

        End Function

        ''' <summary>
        ''' 機器認証設定にマッチする認証データタイプを検出する。
        ''' </summary>
        ''' <param name="oDeviceType">機器認証設定</param>
        ''' <returns>機器認証設定にマッチする認証データタイプ</returns>
        ''' <history>
        ''' [履歴]2011.12.08 Created
        ''' </history>
        Private Function ConvertAuthDataType( _
            ByVal oDeviceType As DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
            ByVal oUserDeviceType As DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) As DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' Starts at None, which is what an unmatched user type returns.
            Dim oAuthDevicceType As DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

            ' A Biometric device setting takes precedence over whatever type the user data holds;
            ' otherwise the user's type is mapped to the device enum member of the same name.
            If oDeviceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                Return DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            Else
                Select Case oUserDeviceType
                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android

                    Case DataObjectV716.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    ' Any user type without a same-named device member maps to None, which leaves
                    ' PrepareAuthData's data length at zero.
                    Case Else
                        oAuthDevicceType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                End Select
                Return oAuthDevicceType
            End If

        End Function

        ''' <summary>
        ''' 選択中のバイオメトリクス認証タイプによる認証データサイズ設定
        ''' </summary>
        ''' <param name="bioType">生体認証装置種類</param>
        Protected Function GetBioAuthType(ByRef nSize As Integer, ByVal bioType As String) As String

            ' Sets the size through the ByRef nSize: the second recognised device-type string
            ' gives 536, and the first, empty, Nothing or any unknown text give 376.
            Dim retBioType As String = bioType

            Select Case retBioType
                Case "Au101"
                    nSize = 376
                Case "Au102"
                    nSize = 536
                Case Else
                    ' An unknown type is replaced, not just sized: the caller gets the first
                    ' recognised string back.
                    retBioType = "Au101"
                    nSize = 376
            End Select

            Return retBioType

        End Function

        ''' <summary>
        ''' VLAN対応用
        ''' 選択中のバイオメトリクス認証タイプによる認証データサイズ設定
        ''' </summary>
        Protected Function GetBioAuthTypeVLAN(ByRef nSize As Integer, ByVal bioType As String) As String

            ' Gives exactly the same sizes and returned type as GetBioAuthType for every input.
            Dim retBioType As String = bioType

            Select Case retBioType
                Case "Au101"
                    nSize = 376
                Case "Au102"
                    nSize = 536
                Case Else
                    retBioType = "Au101"
                    nSize = 376
            End Select

            Return retBioType

        End Function

        ''' <summary>
        ''' AuthDataをDataLengthに合わせて0を付与する関数
        ''' </summary>
        ''' <param name="deviceAuthType">機器認証方式</param>
        ''' <param name="bioType">生体認証装置種類</param>
        ''' <history>
        ''' [履歴]2011.12.08 Created
        ''' </history>
        Private Sub PrepareAuthData(ByVal deviceAuthType As DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                    ByVal bioType As String, _
                                    ByVal isVLAN As Boolean)

            ' deviceAuthType is ByVal, so reassigning it only changes the local value used to
            ' choose DataLength.
            deviceAuthType = ConvertAuthDataType(deviceAuthType, Me.UserAuthData.AuthDataType)

            ' DataLength is a byte count and AuthData is hex text with two characters per byte;
            ' types without a case leave it at 0, and padding then changes nothing.
            Dim DataLength As Integer

            Select Case deviceAuthType
                ' For a Biometric type the size comes back through the ByRef DataLength: 376 bytes
                ' pads to 752 hex characters and 536 to 1072.
                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If (isVLAN) Then
                        GetBioAuthTypeVLAN(DataLength, bioType)
                    Else
                        GetBioAuthType(DataLength, bioType)
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    ' Fixed-size types set a byte count; a 16-byte type pads AuthData to 32 hex
                    ' characters, so 1234ABCD gains 24 F characters.
                    DataLength = 16

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    DataLength = 16

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    DataLength = 16

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    ' The 272-byte types pad to 544 hex characters.
                    DataLength = 272

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    DataLength = 272

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    DataLength = 272

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    DataLength = 16

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    DataLength = 16

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    DataLength = 16

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    DataLength = 16

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If Not Me.UserAuthData.AuthData Is Nothing Then
                        ' Integer division means Length \ 2 times 2 never exceeds the current
                        ' length, so the padding below never adds characters here; 7 characters
                        ' give 3 bytes, a target of 6, and no change.
                        DataLength = Me.UserAuthData.AuthData.Length \ 2
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    DataLength = 16

                '2023/05/18 Add S -->
                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    If Not Me.UserAuthData.AuthData Is Nothing Then
                        ' Same halving as Multiple, so ExtraCardType data is never lengthened
                        ' here.
                        DataLength = Me.UserAuthData.AuthData.Length \ 2
                    End If
                    '2023/05/18 Add E <--

            End Select

            If Not UserAuthData.AuthData Is Nothing Then
                ' PadRight only lengthens, so data already longer than the target is kept whole.
                ' This changes the object's AuthData in place, and AuthData2 is never padded.
                UserAuthData.AuthData = UserAuthData.AuthData.PadRight(DataLength * 2, "F"c)
            End If

        End Sub

        ''' <summary>
        ''' 保持している設定値をCSVエクスポート用認証データパッケージ形式に換算する。
        ''' </summary>
        ''' <param name="sDeviceAuthMethod">機器認証方式</param>
        ''' <param name="deviceAuthType">機器認証方式CONSTANT用</param>
        ''' <param name="bioType">生体認証装置種類</param>
        ''' <remarks>
        ''' （概要）
        ''' 保持している設定値をCSVエクスポート用認証データパッケージ形式に換算する。
        ''' </remarks>
        ''' <history>
        ''' [履歴]2011.05.09
        ''' [履歴]2011.12.08 生体追加
        ''' </history>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String, _
                                                    ByVal deviceAuthType As DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                                    ByVal bioType As String, _
                                                    Optional isVLAN As Boolean = False) As String

            ' PrepareAuthData runs first, so AuthData is padded before its size is measured and
            ' encoded, and the caller's UserAuthData object keeps that padding afterwards.
            Dim strBld As StringBuilder = New StringBuilder()
            Dim iLength As Integer = 0

            PrepareAuthData(deviceAuthType, bioType, isVLAN)

            ' SecondArea reads AuthData2; FirstArea and any other value, including Nothing, read
            ' AuthData. For the ExtraCardType_117 card type the size is the character count, for
            ' all others half the hex length. CardType must not be Nothing, since Equals is called
            ' on it.
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iLength = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    ' Length / 2 is a Double and Convert.ToInt32 rounds halves to even, so 7
                    ' characters give 3.5 and then 4, while 9 characters give 4.5 and then 4.
                    iLength = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    ' For SecondArea the measured text is AuthData2, which PrepareAuthData does
                    ' not pad, so its size reflects the stored data as is.
                    iLength = Convert.ToInt32(Me.UserAuthData.AuthData2.Length)
                Else
                    iLength = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iLength = Convert.ToInt32(Me.UserAuthData.AuthData.Length)
                Else
                    iLength = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
                End If
            End If

            ' The NW2 value fills the NetworkType column that GetAuthDataPackageHeader adds for
            ' the same flag.
            If isVLAN = True Then strBld.Append("NW2" + vbTab)
            'UserNo
            strBld.Append(Me.UserAuthData.AuthNo + vbTab)
            'DeviceAuthMethod
            strBld.Append(sDeviceAuthMethod + vbTab)
            'CardType
            strBld.Append(Me.UserAuthData.CardType + vbTab)
            'AuthDataSize
            strBld.Append(CType(iLength, String) + vbTab)
            'AuthData
            If "FirstArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    ' The ExtraCardType_117 card type passes its data to the plain converter,
                    ' while every other type goes through the hex converter; the same area rule as
                    ' above picks AuthData or AuthData2.
                    strBld.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
                Else
                    strBld.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
                End If
            ElseIf "SecondArea".Equals(Me.UserAuthData.AuthDataArea) Then
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    strBld.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData2) + vbTab)
                Else
                    strBld.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData2) + vbTab)
                End If
            Else
                If Me.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    strBld.Append(CDataUtility.ConvertDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
                Else
                    strBld.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
                End If
            End If
            'BiometricAuthDeviceType
            strBld.Append(Me.UserAuthData.BiometricAuthDeviceType)
            ' Tab between the last two columns; AuthDataArea ends the row with no trailing tab.
            strBld.Append(vbTab)
            'AuthDataArea
            strBld.Append(Me.UserAuthData.AuthDataArea)

            Return strBld.ToString()
        End Function

        ''' <summary>
        ''' 認証データが存在するか
        ''' </summary>
        ''' <param name="deviceAuthType">機器認証方式CONSTANT用</param>
        ''' <param name="sBioType">選択中のバイオメトリクス認証タイプ</param>
        ''' <returns>True:認証データが存在する/False:認証データが存在しない</returns>
        Public Function HasAuthData(ByVal deviceAuthType As DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                    Optional ByVal sBioType As String = "") As Boolean

            ' Checks run in order: missing data object, no text in either area, then a device type
            ' of None, each giving False before any length is computed.
            If UserAuthData Is Nothing Then
                Return False
            End If

            If (UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0) AndAlso (UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0) Then
                Return False
            End If

            If deviceAuthType = DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If

            Dim iLength As Integer = 0
            ' AuthData is used when it has text; its length is halved with the same
            ' round-half-to-even Convert.ToInt32.
            If Not UserAuthData.AuthData Is Nothing AndAlso UserAuthData.AuthData.Length > 0 Then
                iLength = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            Else
                ' Reached only when AuthData is Nothing or empty, and the earlier check then
                ' guarantees AuthData2 has text, so this never reads a Nothing string.
                iLength = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
            End If

            Select Case deviceAuthType
                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' An empty device type on the user data is filled with sBioType, so the call
                    ' changes the object as well as testing it. The second recognised type then
                    ' needs 536 bytes, while the first and every other value, including an empty
                    ' sBioType, need 376.
                    If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                        UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    '2021.1.14 switch/case構文から if/elseif構文に変更
                    If UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If iLength <> 376 Then
                            Return False
                        End If
                    ElseIf UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If iLength <> 536 Then
                            Return False
                        End If
                    ElseIf iLength <> 376 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    ' Fixed-size card types must match exactly: 8, 4, 16 or 272 bytes depending on
                    ' the case, so 16 hex characters pass the 8-byte check and fail the 16-byte
                    ' ones.
                    If iLength <> 8 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If iLength <> 4 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If iLength <> 16 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If iLength <> 16 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If iLength <> 16 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If iLength <> 16 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If iLength <> 272 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If iLength <> 272 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If iLength <> 272 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    ' Multiple accepts any non-zero length; after rounding only a single hex
                    ' character gives zero, since 0.5 rounds to 0.
                    If iLength = 0 Then
                        Return False
                    End If

                Case DataObjectV716.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If iLength <> 16 Then
                        Return False
                    End If
            End Select

            ' Types with no case here, such as ExtraCardType, pass as soon as some data exists.
            Return True

        End Function

#End Region

    End Class
End Namespace
