' Holds one device user's authentication settings, usage counters and stored card or biometric
' data, plus an edit flag that records whether the entry is registered, changed, deleted or in
' error, and turns them into tab-separated package text. CUserInfo is serialized to XML through
' its property accessors, and its Boolean views IsExecuteCounterClear and IsDisplayValue are
' XML-ignored, so the string ExecuteCounterClear is what gets stored. A shared constructor fixes
' the column name lists that the header functions join, and GetPackageDataRecord and
' GetAuthDataPackageDataRecord must emit values in the same order, 56 and 7 columns.
' CUserInfoCollection copies, compares and queries lists of these entries, and
' CActiveDirectoryDomainInfo is a separate string-valued record with its own copy and comparison.
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent

Namespace UserAuth
    ''' <summary>
    ''' 認証設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("UserInfo")> _
    Public Class CUserInfo
        ''' <summary>
        ''' Replaced wholesale by the setter but reset in place by SetDefault, so any outside
        ''' reference to this object also sees the reset values.
        ''' </summary>
        Private myAuthUserSetting As Parameter.CAuthUserSetting = New Parameter.CAuthUserSetting()
        ''' <summary>
        ''' Reset in place by SetDefault like AuthUserSetting, and compared in Equals and copied in
        ''' Copy.
        ''' </summary>
        Private myAuthCounter As Parameter.CAuthCounter = New Parameter.CAuthCounter()
        ''' <summary>
        ''' Unlike the two fields above, SetDefault swaps in a fresh instance here, so a reference
        ''' taken earlier keeps the old card or biometric data.
        ''' </summary>
        Private myUserAuthData As Parameter.CUserAuthData = New Parameter.CUserAuthData()
        ''' <summary>
        ''' Starts as NotRegistered, so a new entry answers False to IsEntry, IsEdited, IsError,
        ''' IsDeleted and IsExist until a caller sets a state.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Kept as text so XML serialization writes it; CStr(False) stores "False", and
        ''' IsExecuteCounterClear converts to and from Boolean.
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)

        ''' <summary>
        ''' Returns the live object rather than a copy, so callers that edit it change this entry
        ''' directly.
        ''' </summary>
        Public Property AuthUserSetting As Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(value As Parameter.CAuthUserSetting)
                myAuthUserSetting = value
            End Set
        End Property

        Public Property AuthCounter As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(value As Parameter.CAuthCounter)
                myAuthCounter = value
            End Set
        End Property

        Public Property UserAuthData As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(value As Parameter.CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' Callers set the lifecycle state here, and the IsEntry, IsEdited, IsError, IsDeleted and
        ''' IsExist queries read only this value.
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any text, and IsExecuteCounterClear then parses whatever was stored
        ''' with CBool.
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(value As String)
                myExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' Only the display flag needs setting here, because every other field gets its starting
        ''' value from its initializer; Copy depends on this and then overwrites the flag.
        ''' </summary>
        Public Sub New()
            '画面に表示するかどうか
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            ' The new instance starts with fresh parameter objects, which are then replaced by
            ' what each parameter's own Copy returns instead of the original references.
            Dim objNewInfo As CUserInfo = New CUserInfo()

            With objNewInfo
                .AuthUserSetting = Me.AuthUserSetting.Copy()
                .AuthCounter = Me.AuthCounter.Copy()
                .UserAuthData = Me.UserAuthData.Copy()
                ' The edit state and display flag carry over as well, even though Equals does not
                ' compare them.
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Return objNewInfo
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean

            ' Compares the three parameter objects through their own Equals and the counter-clear
            ' text, stopping at the first difference; EditFlag and the display flag are left out,
            ' so entries that differ only in edit state or visibility compare equal.
            With objInfo
                If Me.AuthUserSetting.Equals(.AuthUserSetting) = False Then
                    Return False
                End If

                If Me.AuthCounter.Equals(.AuthCounter) = False Then
                    Return False
                End If

                If Me.UserAuthData.Equals(.UserAuthData) = False Then
                    Return False
                End If

                ' String comparison is case-sensitive, so "True" and "true" count as different
                ' here even though IsExecuteCounterClear reads both as True.
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <remarks>未登録状態をセットし,他のデータをデフォルトに書き換える</remarks>
        Public Sub SetDefault()
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myUserAuthData = New Parameter.CUserAuthData()
            ' Returning to NotRegistered makes IsExist False, so collection queries treat the
            ' entry as holding nothing.
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)

            'デフォルトで表示する
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 操作の過程にかかわらず,内部にデータが存在する可能性があるか検査する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as holding data here but not in IsEdited; NotRegistered, OnError,
            ' OnErrorDuplicate and any other flag give False. For example Deleted gives True,
            ' because the entry still carries its data while marked for removal.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' オンラインの処理により操作の過程にかかわらず,内部にデータが存在する可能性があるか検査する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' The IsEntry set minus Registered: only Modified, Appended and Deleted mark an entry
            ' as changed by an online operation, and CUserInfoCollection.IsEdited reports True
            ' when any entry passes this test.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー状態か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only error states; an entry in error is not an
            ' entry for IsEntry, which is why IsExist joins the two tests.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在しているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both sides, which costs only two flag reads; e.g. OnErrorDuplicate
            ' gives False Or True = True, while NotRegistered gives False Or False = False.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Used by CUserInfoCollection.IsCardIdDuplicate to skip entries marked for deletion
            ' when looking for a clashing card ID.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' カウンタクリア実施可否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' Parses the stored text; "True" and "False" as written by CStr round-trip, and
                ' the XmlIgnore attribute keeps this Boolean view out of serialization so only the
                ' string is stored.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                ' CStr on a Boolean gives "True" or "False", the same spelling the field
                ' initializer and SetDefault use, so Equals compares like with like.
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' ユーザーの表示設定
        ''' </summary>
        Private myIsDisplay As Boolean

        ''' <summary>
        ''' ユーザーの表示設定 (パッケージデータの出力対象外)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Overloads Property IsDisplayValue() As Boolean
            Get
                ' Copied by Copy and set to True by the constructor and SetDefault, but not
                ' compared in Equals and marked XmlIgnore, so it is neither serialized nor part of
                ' the package columns.
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' パッケージデータ項目名リスト
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' 認証生体情報・カード情報パッケージデータ項目名リスト
        ''' </summary>
        Private Shared m_AuthPackageDataName As StringCollection

        ''' <summary>
        ''' パッケージデータ項目名リストのコンストラクタ
        ''' </summary>
        Shared Sub New()
            '設定項目を変更した場合、パッケージの項目も必ず見直すこと

            '項目の追加を行った場合は、別途、他コードの記述が必要なため、担当者に相談して下さい

            m_PackageDataName = New StringCollection()

            ' The order of these names is the column order of the package header, and
            ' GetPackageDataRecord appends its values in exactly this order; adding, removing or
            ' moving a name here without the matching change there shifts every later column. Both
            ' currently produce 56 columns.
            m_PackageDataName.Add("AuthNo")                                     'ユーザーNo
            m_PackageDataName.Add("UserType")                                   'ユーザーID種別
            m_PackageDataName.Add("Address")                                    'メールアドレス
            m_PackageDataName.Add("UserName")                                   'ユーザー名
            m_PackageDataName.Add("Password")                                   'パスワード
            m_PackageDataName.Add("ServerName")                                 'サーバー名
            m_PackageDataName.Add("TrackID")                                    '部門暗証番号
            m_PackageDataName.Add("TrackName")                                  '部門名

            '機能制限
            m_PackageDataName.Add("EnablePrint")                                '印刷許可(HDD/HDD、MFP/MFP及びMFP/HDD)
            m_PackageDataName.Add("EnablePrintSend")                            '印刷許可(HDD/Print)
            m_PackageDataName.Add("EnableScan")                                 'パソコンに送信許可
            m_PackageDataName.Add("EnableCopy")                                 'コピー許可
            m_PackageDataName.Add("EnableFaxSend")                              'FAXに送信許可
            m_PackageDataName.Add("EnableBox")                                  '個人ボックス操作

            '個人ボックス最大数
            m_PackageDataName.Add("BoxNumberLimitOn")                           '個人ボックス最大数制限状態
            m_PackageDataName.Add("BoxNumberLimit")                             '個人ボックス最大数制限値

            'プリント総枚数
            m_PackageDataName.Add("TotalPrintLimitOn")                          'プリント総枚数制限状態
            m_PackageDataName.Add("TotalPrintLimit")                            'プリント総枚数制限値

            '白黒プリント
            m_PackageDataName.Add("BwPrintLimitOn")                             '白黒プリント制限状態
            m_PackageDataName.Add("BwPrintPrint")                               '白黒プリント(プリント総数から抜く)
            m_PackageDataName.Add("BwPrintLimit")                               '制限値

            'フルカラープリント
            m_PackageDataName.Add("ColorPrintLimitOn")                          'フルカラープリント制限状態
            m_PackageDataName.Add("ColorPrintPrint")                            'フルカラープリント(プリント総数から抜く)制限値
            m_PackageDataName.Add("ColorPrintLimit")                            '制限値

            'フルカラー送信
            m_PackageDataName.Add("ColorSend")                                  'フルカラー送信

            'オートログイン
            m_PackageDataName.Add("EnableReferLevel")                           '利用制限レベル設定許可
            m_PackageDataName.Add("ReferLevel")                                 '利用制限レベル設定値

            '参照権限のあるグループをログインごとに切替
            m_PackageDataName.Add("EnableReferGroup")                           '参照権限のあるグループをログインごとに切替許可
            m_PackageDataName.Add("ReferGroupNoList")                           '参照権限のあるグループリスト
            m_PackageDataName.Add("ReferGroupEnableList")                       '参照権限のあるグループ許可リスト

            'SMB送信
            m_PackageDataName.Add("EnableScanToUsb")                            'SMB送信許可

            '宛先手入力
            m_PackageDataName.Add("EnableAddressManualInput")                   '宛先手入力許可

            'アイコン選択
            m_PackageDataName.Add("IconID")                                     'アイコンID

            'カラージョブ数制限
            m_PackageDataName.Add("EnablePrintColorJobLimit")                   'カラージョブ数制限許可

            'ウェブブラウザ
            m_PackageDataName.Add("EnableWebBrowser")                           'ウェブブラウザ許可

            'デバイス認証情報編集
            m_PackageDataName.Add("EnableAuthDevice")                           'デバイス認証情報編集許可

            'オプション
            m_PackageDataName.Add("EnableMobilePrint")                          'Serverless Mobile Printオプションフラグ 
            m_PackageDataName.Add("EnableUsbRead")                              'USB Readオプションフラグ

            'アカウント停止
            m_PackageDataName.Add("AccountStop")                                'アカウント停止

            '認証確立時のユーザー情報作成退避
            m_PackageDataName.Add("CreateConditionAuto")                        '認証確立時のユーザー情報作成状態
            ' CreateConditionAuto is filled from GetPackageDataRecord's IsAppend argument and
            ' ChangePassFlg from whether Password is Nothing, not from any stored field.
            m_PackageDataName.Add("ChangePassFlg")                              'パスワード登録状態

            ' The next five names are the FunctionLimit flags ending in 2, followed by each custom
            ' pattern's enable flag and pattern text, which the record leaves blank when the
            ' pattern is disabled.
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

            ' The final name, EmpowermentAuthorityBoxAdmin, is the only column the record writes
            ' without a trailing tab.
            m_PackageDataName.Add("EnableFileUpload")
            m_PackageDataName.Add("EnableFileDownload")
            m_PackageDataName.Add("EmpowermentAuthorityAdmin")
            m_PackageDataName.Add("EmpowermentAuthorityBoxAdmin")

            ' Separate list for the card or biometric record; its seven names match the seven
            ' fields of GetAuthDataPackageDataRecord in order, with the first column holding
            ' UserAuthData.AuthNo under the name "UserNo".
            m_AuthPackageDataName = New StringCollection()

            m_AuthPackageDataName.Add("UserNo")                                 'ユーザー番号
            m_AuthPackageDataName.Add("DeviceAuthMethod")                       'デバイス認証方式
            m_AuthPackageDataName.Add("CardType")                               'カード種別
            m_AuthPackageDataName.Add("AuthDataSize")                           '認証情報(生体情報・カード情報)Size
            m_AuthPackageDataName.Add("AuthData")                               '認証情報(生体情報・カード情報)データ
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")                'デバイス認証センサー種別
            m_AuthPackageDataName.Add("AuthDataArea")                           '認証情報(生体情報・カード情報)保存領域

        End Sub

        ''' <summary>
        ''' パッケージヘッダー行を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs and appends the last one alone, so the line has no
            ' trailing tab; e.g. the names A, B, C give "A<tab>B<tab>C". The final Count - 1 index
            ' depends on the shared constructor having filled the list.
            Dim cBuf As StringBuilder

            cBuf = New StringBuilder()

            For iLoop As Integer = 0 To m_PackageDataName.Count - 2
                cBuf.Append(m_PackageDataName(iLoop) & vbTab)
            Next

            cBuf.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return cBuf.ToString()
        End Function

        ''' <summary>
        ''' 認証生体情報・カード情報パッケージヘッダー行を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDataPackageHeader() As String
            ' Same join as GetPackageHeader, over the seven card and biometric column names.
            Dim cBuf As StringBuilder

            cBuf = New StringBuilder()

            For iLoop As Integer = 0 To m_AuthPackageDataName.Count - 2
                cBuf.Append(m_AuthPackageDataName(iLoop) & vbTab)
            Next

            cBuf.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return cBuf.ToString()
        End Function

        ''' <summary>
        ''' パッケージレコーDataを受け取る
        ''' </summary>
        ''' <param name="IsAppend"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Builds one tab-separated row whose columns line up with GetPackageHeader.
            ' Concatenation with & turns Nothing string values into empty text, so unset text
            ' members become empty columns. IsAppend fills the CreateConditionAuto column.
            Dim cResult As StringBuilder = New StringBuilder()
            Dim iListCount As Integer

            'ユーザーNo
            cResult.Append(AuthUserSetting.AuthNo & vbTab)

            'ユーザーID種別
            cResult.Append(AuthUserSetting.UserType & vbTab)

            'メールアドレス
            cResult.Append(AuthUserSetting.Address & vbTab)

            'ユーザー名
            cResult.Append(AuthUserSetting.UserName & vbTab)

            'パスワード
            cResult.Append(AuthUserSetting.Password & vbTab)

            'サーバー名
            cResult.Append(AuthUserSetting.ServerName & vbTab)

            '部門暗証番号
            cResult.Append(AuthUserSetting.TrackID & vbTab)

            '部門名
            cResult.Append(AuthUserSetting.TrackName & vbTab)

            '機能制限
            '印刷許可(HDD/HDD、MFP/MFP及びMFP/HDD)
            cResult.Append(AuthUserSetting.FunctionLimit.EnablePrint & vbTab)

            '印刷許可(HDD/Print)
            cResult.Append(AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)

            'パソコンに送信許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnableScan & vbTab)

            'コピー許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnableCopy & vbTab)

            'FAXに送信許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)

            '個人ボックス操作
            cResult.Append(AuthUserSetting.FunctionLimit.EnableBox & vbTab)


            '個人ボックス最大数
            '状態
            cResult.Append(AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)

            '制限値
            cResult.Append(AuthUserSetting.BoxNumberLimit.Limit & vbTab)

            'プリント総枚数
            cResult.Append(AuthUserSetting.TotalPrint.LimitOn & vbTab)
            ' TotalPrint has only LimitOn and Limit, while the BwPrint and ColorPrint groups below
            ' add a Print value between them, giving three columns each.
            cResult.Append(AuthUserSetting.TotalPrint.Limit & vbTab)

            '白黒プリント
            '状態
            cResult.Append(AuthUserSetting.BwPrint.LimitOn & vbTab)

            'プリント総数から抜く
            cResult.Append(AuthUserSetting.BwPrint.Print & vbTab)

            '制限値
            cResult.Append(AuthUserSetting.BwPrint.Limit & vbTab)

            'フルカラープリント
            '状態
            cResult.Append(AuthUserSetting.ColorPrint.LimitOn & vbTab)

            'プリント総数から抜く
            cResult.Append(AuthUserSetting.ColorPrint.Print & vbTab)

            '制限値
            cResult.Append(AuthUserSetting.ColorPrint.Limit & vbTab)

            'フルカラー送信
            cResult.Append(AuthUserSetting.ColorSend.Send & vbTab)

            'オートログイン
            '-利用制限レベル設定許可
            cResult.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)

            '-利用制限レベル設定値
            cResult.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)


            '参照権限のあるグループをログインごとに切替
            '参照権限のあるグループをログインごとに切替許可
            cResult.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)


            '-参照権限のあるグループ番号
            Dim cBuf As StringBuilder
            cBuf = New StringBuilder()
            ' Both group columns are built from the same list and count, so the Nth number and the
            ' Nth enable value belong to the same group; e.g. groups numbered 1, 3 and 5 with
            ' flags True, False, True give "1:3:5" and "True:False:True", and an empty list gives
            ' two empty columns.
            iListCount = AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For iLoop As Integer = 0 To iListCount - 2
                cBuf.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iLoop).ReferGroupNo & ":")
            Next
            ' With zero groups the loop does not run and this guard skips the last-element append,
            ' leaving the column empty with no stray colon.
            If (iListCount > 0) Then
                cBuf.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iListCount - 1).ReferGroupNo)
            End If

            cResult.Append(cBuf.ToString())
            cResult.Append(vbTab)
            '-参照権限のあるグループ許可
            cBuf = New StringBuilder()
            For iLoop As Integer = 0 To iListCount - 2
                cBuf.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iLoop).Enable & ":")
            Next
            If (iListCount > 0) Then
                cBuf.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(iListCount - 1).Enable)
            End If
            cResult.Append(cBuf.ToString())
            cResult.Append(vbTab)

            'SMB送信許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)

            '宛先手入力許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)

            'アイコンID
            cResult.Append(AuthUserSetting.IconID & vbTab)

            'カラージョブ数制限許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)

            'ウェブブラウザ許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)

            'デバイス認証情報編集許可
            cResult.Append(AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)

            'Serverless Mobile Printオプションフラグ 
            cResult.Append(AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)

            'USB Readオプションフラグ
            cResult.Append(AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)

            'アカウント停止
            cResult.Append(AuthUserSetting.AccountStop & vbTab)

            '認証確立時のユーザー情報作成状態
            cResult.Append(IsAppend.ToString() & vbTab)

            'パスワード登録状態
            If (AuthUserSetting.Password Is Nothing) Then
                ' Any non-Nothing password, even empty text, reports True here; the password text
                ' itself was already written in the Password column.
                cResult.Append(Boolean.FalseString)
            Else
                cResult.Append(Boolean.TrueString)
            End If
            cResult.Append(vbTab)

            ' These five flags fill the EnablePrint2 to EnableFaxSend2 columns in the same order
            ' as the names list.
            cResult.Append(AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            cResult.Append(AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            cResult.Append(AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            cResult.Append(AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            cResult.Append(AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)
            cResult.Append(AuthUserSetting.CopyCustomPattern.Enable & vbTab)
            ' When the pattern is disabled only the tab is written, so the CustomPattern column
            ' stays present but empty and later columns remain aligned.
            If AuthUserSetting.CopyCustomPattern.IsEnable Then
                cResult.Append(AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                cResult.Append(vbTab)
            End If
            cResult.Append(AuthUserSetting.ScanCustomPattern.Enable & vbTab)
            If AuthUserSetting.ScanCustomPattern.IsEnable Then
                cResult.Append(AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                cResult.Append(vbTab)
            End If

            ' Writes "Off" when no track is set or IsSynchronizedTrack is False, and the stored
            ' track text otherwise.
            If String.IsNullOrEmpty(AuthUserSetting.SynchronizedTrack) OrElse AuthUserSetting.IsSynchronizedTrack = False Then
                cResult.Append("Off" & vbTab)
            Else
                cResult.Append(AuthUserSetting.SynchronizedTrack & vbTab)
            End If

            ' Normalizes to two values: empty text or "Public" gives "Public", and any other text
            ' gives "Delete".
            If String.IsNullOrEmpty(AuthUserSetting.BoxOperation) OrElse AuthUserSetting.BoxOperation = "Public" Then
                cResult.Append("Public" & vbTab)
            Else
                cResult.Append("Delete" & vbTab)
            End If

            cResult.Append(AuthUserSetting.FunctionLimit.EnableFileUpload & vbTab)
            cResult.Append(AuthUserSetting.FunctionLimit.EnableFileDownload & vbTab)
            cResult.Append(AuthUserSetting.EmpowermentAuthority.Admin & vbTab)
            ' No trailing tab after the last column, matching the header built by
            ' GetPackageHeader.
            cResult.Append(AuthUserSetting.EmpowermentAuthority.BoxAdmin)

            Return cResult.ToString()
        End Function

        ''' <summary>
        ''' 認証生体情報・カード情報パッケージレコーDataを受け取る
        ''' </summary>
        ''' <param name="sDeviceAuthMethod"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthDataPackageDataRecord(sDeviceAuthMethod As String) As String
            ' Produces one tab-separated row for the card or biometric record, choosing AuthData
            ' or AuthData2 by AuthDataArea and the raw or hex conversion by card type;
            ' sDeviceAuthMethod is written as given. The size is computed first from the same
            ' choice the data column uses, so both describe the same buffer.
            Dim cResult As StringBuilder = New StringBuilder()
            Dim iAuthDataLen As Integer

            iAuthDataLen = 0

            ' The literal is the receiver of Equals, so an AuthDataArea of Nothing simply fails
            ' the test and falls to the last branch. Only "SecondArea" selects AuthData2;
            ' "FirstArea" and every other value use AuthData.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' Data for "ExtraCardType_117" is measured in characters and later passed through
                ' ConvertDataToMimeData rather than the hex variant.
                If (UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    iAuthDataLen = Convert.ToInt32(UserAuthData.AuthData.Length)
                Else
                    ' Other card types count two characters per byte; e.g. 16 characters give 8.
                    ' The / operator yields a Double and Convert.ToInt32 rounds halves to even, so
                    ' 7 characters give 3.5, which becomes 4.
                    iAuthDataLen = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                ' The second area applies the same card-type rule to AuthData2.
                If (UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    iAuthDataLen = Convert.ToInt32(UserAuthData.AuthData2.Length)
                Else
                    iAuthDataLen = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
                End If
            Else
                ' Any other area value, including Nothing or empty text, falls back to AuthData.
                If (UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    iAuthDataLen = Convert.ToInt32(UserAuthData.AuthData.Length)
                Else
                    iAuthDataLen = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                End If
            End If

            'ユーザー番号
            cResult.Append(UserAuthData.AuthNo & vbTab)

            'デバイス認証方式
            cResult.Append(sDeviceAuthMethod & vbTab)

            'カード種別
            cResult.Append(UserAuthData.CardType & vbTab)

            '認証情報(生体情報・カード情報)Sizeデータ
            cResult.Append(iAuthDataLen & vbTab)

            '認証情報(生体情報・カード情報)データ
            '認証情報(生体情報・カード情報)保存領域
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' Same area and card-type choice as the size block above; the two blocks must stay
                ' in step or the size column will describe a different buffer from the data
                ' column.
                If (UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    '認証情報(生体情報・カード情報)データ
                    '認証情報(生体情報・カード情報)保存領域
                    cResult.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) & vbTab)
                Else
                    '認証情報(生体情報・カード情報)データ
                    '16進Hexデータ
                    '認証情報(生体情報・カード情報)2進データ
                    cResult.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
                End If

            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If (UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    '認証情報(生体情報・カード情報)データ
                    '認証情報(生体情報・カード情報)保存領域
                    cResult.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData2) & vbTab)
                Else
                    '認証情報(生体情報・カード情報)データ
                    '16進Hexデータ
                    '認証情報(生体情報・カード情報)2進データ
                    cResult.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) & vbTab)
                End If
            Else
                If (UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                    '認証情報(生体情報・カード情報)データ
                    '認証情報(生体情報・カード情報)保存領域
                    cResult.Append(CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) & vbTab)
                Else
                    '認証情報(生体情報・カード情報)データ
                    '16進Hexデータ
                    '認証情報(生体情報・カード情報)2進データ
                    cResult.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
                End If
            End If

            'デバイス認証センサー種別
            cResult.Append(UserAuthData.BiometricAuthDeviceType)
            ' BiometricAuthDeviceType and AuthDataArea are written as stored, so a Nothing value
            ' gives an empty column; AuthDataArea ends the row without a trailing tab, matching
            ' GetAuthDataPackageHeader.
            cResult.Append(vbTab)

            '認証情報(生体情報・カード情報)保存領域
            cResult.Append(UserAuthData.AuthDataArea)

            Return cResult.ToString
        End Function

        ''' <summary>
        ''' 認証データを保持しているか
        ''' </summary>
        ''' <param name="deviceAuthType"></param>
        ''' <param name="sBioType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            ' Tests whether the stored data has the length expected for deviceAuthType. The checks
            ' run in order: no data object, both buffers empty, or type None each give False
            ' before any length is measured.
            If Me.UserAuthData Is Nothing Then
                Return False
            End If
            If (Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0) AndAlso (Me.UserAuthData.AuthData2 Is Nothing OrElse Me.UserAuthData.AuthData2.Length = 0) Then
                Return False
            End If
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If

            ' The length comes from AuthData when it has text and from AuthData2 otherwise, and is
            ' always halved; AuthDataArea and card type play no part here, unlike in
            ' GetAuthDataPackageDataRecord. E.g. 32 characters give 16.
            Dim iLength As Integer = 0

            If Not Me.UserAuthData.AuthData Is Nothing AndAlso Me.UserAuthData.AuthData.Length > 0 Then
                iLength = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            Else
                iLength = Convert.ToInt32(Me.UserAuthData.AuthData2.Length / 2)
            End If


            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' When the entry has no sensor type, sBioType is written into UserAuthData and
                    ' stays there after this call returns, so the entry's later package rows carry
                    ' it.
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    ' "Au101" and any unrecognized sensor type need a halved length of 376, while
                    ' "Au102" needs 536; e.g. 752 characters of AuthData give 376 and pass for
                    ' "Au101".
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If iLength <> 376 Then
                            Return False
                        End If
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If iLength <> 536 Then
                            Return False
                        End If
                    Else
                        If iLength <> 376 Then
                            Return False
                        End If
                    End If
                ' Each card type requires one exact halved length: Felica 8, Mifare 4, Hid,
                ' HidIClass, MifarePid, LegicPid and Android 16, and Ssfc, FcfGeneral and
                ' FcfCampus 272.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If iLength <> 8 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If iLength <> 4 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If iLength <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If iLength <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If iLength <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If iLength <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If iLength <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If iLength <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If iLength <> 272 Then
                        Return False
                    End If
                ' Multiple accepts any non-zero length; a single character halves to 0.5, which
                ' Convert.ToInt32 rounds to 0, so it is rejected.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If iLength = 0 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If iLength <> 16 Then
                        Return False
                    End If
            End Select

            ' Any type that passes its check, or that has no case above, counts as holding data.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' CAuthDefaultSettingオブジェクトのコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' Casts the stored object back to CUserInfo; an index outside 0 to Count - 1
                ' raises the inner list's out-of-range exception.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the position the new entry took, which equals the Count before the call.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IndexOf(ByVal value As CUserInfo) As Integer
            ' The inner list matches through Object.Equals, and CUserInfo.Equals is an overload
            ' taking CUserInfo rather than an override, so IndexOf, Remove and Contains find the
            ' same instance, not an equal copy.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' インサート
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リムーブ
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Overloads Sub Remove(ByVal value As CUserInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在するか
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Contains(ByVal value As CUserInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            ' Each entry goes through CUserInfo.Copy in order, so the new collection holds
            ' separate entry objects at the same positions.
            Dim objNewColl As CUserInfoCollection = New CUserInfoCollection()

            For iLoop As Integer = 0 To Me.Count - 1
                objNewColl.Add(Me(iLoop).Copy())
            Next

            Return objNewColl
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Equal means the same count and CUserInfo.Equals holding position by position; the
            ' same entries in a different order compare unequal.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For iLoop As Integer = 0 To Me.Count - 1
                ' Calls the typed CUserInfo overload on the other collection's entry, so edit
                ' state and display flag are ignored as in CUserInfo.Equals.
                If objInfo(iLoop).Equals(Me(iLoop)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' 認証情報Noからアイテムを取得する
        ''' </summary>
        ''' <param name="AuthNo"></param>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Returns the first entry whose AuthNo text is numeric and converts to the
                ' requested number, or Nothing when none matches; entries with non-numeric AuthNo
                ' are skipped, and e.g. "007" matches 7.
                For iLoop As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me(iLoop).AuthUserSetting.AuthNo) _
                        AndAlso Convert.ToInt32(Me(iLoop).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me(iLoop)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 有効データの数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>アップロード/ダウンロードされた数を返すためのメソッド</remarks>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered entries; Modified, Appended and Deleted ones are left out, so
            ' this can be lower than DataCount, which counts every entry.
            Dim iCount As Integer = 0

            For iLoop As Integer = 0 To Me.Count - 1
                If Me.Item(iLoop).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    iCount += 1
                End If
            Next

            Return iCount
        End Function

        ''' <summary>
        ''' 所持する情報にエラー特定している情報が存在するか返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True as soon as one entry is in OnError or OnErrorDuplicate; an empty collection
            ' gives False.
            For iLoop As Integer = 0 To Me.Count - 1
                If Me(iLoop).IsError = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 所持する情報にオンライン操作により編集されている情報が存在するか返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Stops at the first Modified, Appended or Deleted entry; an empty collection gives
            ' False.
            For iLoop As Integer = 0 To Me.Count - 1
                If Me(iLoop).IsEdited = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' カード認証IDが重複しているか判定する
        ''' </summary>
        ''' <param name="listIdx"></param>
        ''' <param name="CardAuthID"></param>
        ''' <returns>True：カード認証IDが重複していない/False：カード認証IDが重複</returns>
        ''' <remarks>カード認証IDが重複していない場合、Trueを返します。</remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean

            ' Returns False when another non-deleted entry holds the same AuthData text and True
            ' when the ID is free, so True means no clash. listIdx is the position being edited,
            ' keeping the entry from matching itself; a listIdx outside the range compares against
            ' every entry.
            For iLoop As Integer = 0 To Me.Count - 1

                If iLoop <> listIdx Then
                    If Me(iLoop).IsDeleted = False Then
                        If Me(iLoop).UserAuthData.AuthData = CardAuthID Then
                            Return False
                        End If
                    End If
                End If

            Next

            Return True
        End Function

        ''' <summary>
        ''' シリアライズ時のバージョン情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Fixed text returned for the ICopyPastable contract, the same for every instance.
            Return "DataObjectV64s"
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' Returns the result of Copy typed as Object.
            Return Copy()
        End Function

        ''' <summary>
        ''' カスタムシリアライズ（ソース互換のために実装する）
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData

            ' Only the type is recorded in info; no entries are added, so this path carries no
            ' entry data of its own.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' 格納するデータの数を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Counts every entry whatever its edit flag, unlike GetEntryCount.
            Return Me.Count
        End Function
    End Class
End Namespace

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ドメインオートログイン
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo
        ''' <summary>
        ''' Index, entry flag and domain are all kept as text, so Entry holds the string "False"
        ''' rather than a Boolean.
        ''' </summary>
        Private myIndex As String = "1"
        Private myEntry As String = "False"
        Private myActiveDirectoryDomain As String = ""

        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Entry
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' ドメイン名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        '''  コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' All three members are strings, so assigning them member by member is enough for the
            ' copy.
            Dim objNewInfo As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo()

            With objNewInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
            End With

            Return objNewInfo
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
            ' Compares all three strings ordinally and case-sensitively, stopping at the first
            ' difference; e.g. domains that differ only in letter case compare unequal.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If

                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
