' Models one authenticated user of the device, covering its user settings, counters,
' authentication data, edit state and display flag. It also defines a typed collection of such
' users that supports copy-and-paste and checks across users. Each CUserInfo is built with fresh
' parameter objects and the NotRegistered edit state, and the collection's error, edit and entry
' checks all read each item's EditFlag. For clipboard exchange, the shared constructor fixes two
' ordered lists of column names. Their tab-joined headers must line up position by position with
' the rows built by GetPackageDataRecord and GetAuthDataPackageDataRecord. HasAuthData checks the
' hex-encoded authentication data by byte size against the requested device type.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports System.Xml.Serialization
Imports System.Text
Imports System.Collections.Specialized

Namespace UserAuth

    ''' <summary>
    '''	ユーザー認証のユーザー情報を格納するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Serializable()> _
    <XmlType("UserInfo")> _
    Public Class CUserInfo

        ''' <summary>
        ''' Every new user gets its own parameter objects, so Copy, Equals and SetDefault can call
        ''' into them directly. It is marked as not yet registered, with the counter-clear flag held
        ''' as text.
        ''' </summary>
        Public Sub New()
            myAuthUserSetting = New Parameter.CAuthUserSetting()
            myAuthCounter = New Parameter.CAuthCounter()
            myUserAuthData = New Parameter.CUserAuthData()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            ' CStr(False) stores "False". ExecuteCounterClear, the string form, is what XML
            ' serialization writes, because IsExecuteCounterClear is marked XmlIgnore.
            myExecuteCounterClear = CStr(False)
        End Sub

#Region " PROPERTY "
        Private myAuthUserSetting As Parameter.CAuthUserSetting

        ''' <summary>認証ユーザー設定情報</summary>
        ''' <value>CAuthUserSettingオブジェクト</value>
        ''' <remarks></remarks>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As Parameter.CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property

        Private myAuthCounter As Parameter.CAuthCounter

        ''' <summary>認証ユーザーカウンター情報</summary>
        ''' <value>CAuthCounterオブジェクト</value>
        ''' <remarks></remarks>
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As Parameter.CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property

        Private myUserAuthData As Parameter.CUserAuthData

        ''' <summary>認証ユーザー認証情報</summary>
        ''' <value>CUserAuthDataオブジェクト</value>
        ''' <remarks></remarks>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As Parameter.CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property

        ''' <summary>
        ''' Every state query below (IsEntry, IsEdited, IsError, IsDeleted, IsExist) and the
        ''' collection's GetEntryCount decide from this value alone.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        ''' <summary>編集状態フラグ</summary>
        ''' <value>
        ''' 登録状態を示すEEditFlag
        ''' </value>
        ''' <remarks>内部で使用対象(Value属性)</remarks>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the counter-clear flag as text. IsExecuteCounterClear converts to and from it, so
        ''' both properties always describe the same stored state.
        ''' </summary>
        Private myExecuteCounterClear As String

        ''' <summary>カウンタークリアプロパティ</summary>
        ''' <value>文字列で表したカウンタークリアフラグ（'true' / 'false'）</value>
        ''' <remarks>カウンター情報のクリア操作に使用</remarks>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get

            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>カウンタークリアフラグ</summary>
        ''' <value>データセットへのアクセス用プロパティ</value>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, so this getter depends on the text being
                ' convertible. The "True" and "False" written by the constructor, SetDefault and
                ' the Boolean setter are convertible.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property

#End Region

#Region " Method "
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>CUserInfoオブジェクト</returns>
        ''' <remarks>
        '''	コピーを作成する
        ''' </remarks>
        Public Function Copy() As CUserInfo
            ' The three parameter objects are copied through their own Copy methods. The edit
            ' flag, the counter-clear text and the display flag are carried over as plain values.
            Dim objInfo As New CUserInfo()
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
        ''' 値の比較を行う
        ''' </summary>
        ''' <param name="objInfo">CUserInfoオブジェクト</param>
        ''' <returns>True:等しい　Flase:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Only the three parameter objects and the counter-clear text take part. EditFlag and
            ' IsDisplayValue are ignored, so two users in different edit states can still compare
            ' equal.
            With objInfo
                If Not Me.AuthUserSetting.Equals(.AuthUserSetting) Then
                    Return False
                End If
                If Not Me.AuthCounter.Equals(.AuthCounter) Then
                    Return False
                End If
                If Not Me.UserAuthData.Equals(.UserAuthData) Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive, so "True" and "true" count as
                ' different here even though CBool reads both as True.
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態に初期化
        ''' </summary>
        ''' <remarks>
        '''	デフォルト状態に初期化
        ''' </remarks>
        Public Sub SetDefault()
            ' Settings and counters are reset in place through their own SetDefault. UserAuthData
            ' keeps its current content, and the edit state returns to NotRegistered.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 登録されているユーザー情報かを返す
        ''' </summary>
        ''' <returns>True:登録されている False:登録されていない</returns>
        ''' <remarks>
        ''' 登録されているユーザー情報かを返す
        ''' </remarks>
        Public Function IsEntry() As Boolean
            ' Registered and the three edited states count as an entry. Any other value, such as
            ' NotRegistered, OnError or OnErrorDuplicate, returns False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                     Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted, _
                     Common.CEnumDefine.EEditFlag.Registered

                    Return True

                Case Else

                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 編集されているユーザー情報かを返す
        ''' </summary>
        ''' <returns>True:編集されている False:編集されていない</returns>
        ''' <remarks>
        ''' 編集されているユーザー情報かを返す
        ''' </remarks>
        Public Function IsEdited() As Boolean
            ' These are the same states as IsEntry except Registered, so a Deleted user still
            ' counts as edited.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                     Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted

                    Return True

                Case Else

                    Return False

            End Select
        End Function

        ''' <summary>
        ''' エラーが発生しているユーザー情報かを返す
        ''' </summary>
        ''' <returns>True:エラーが発生している False:エラーが発生していない</returns>
        ''' <remarks>
        ''' エラーが発生しているユーザー情報かを返す
        ''' </remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate report an error. Both fall outside IsEntry, which
            ' is why IsExist checks the two together.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                     Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                    Return True

                Case Else

                    Return False

            End Select
        End Function

        ''' <summary>
        ''' ユーザー情報が存在するかを返す
        ''' </summary>
        ''' <returns>True:ユーザー情報が存在する False:ユーザー情報が存在しない</returns>
        ''' <remarks>
        ''' ユーザー情報が存在するかを返す
        ''' </remarks>
        Public Function IsExist() As Boolean
            ' Or, unlike OrElse, evaluates both checks; each only reads myEditFlag, so the result
            ' is the same. Example: OnErrorDuplicate gives False Or True, so the user exists.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' ユーザー情報が削除されているかを返す
        ''' </summary>
        ''' <returns>True:ユーザー情報が削除されている False:ユーザー情報が削除されていない</returns>
        ''' <remarks>
        ''' ユーザー情報が削除されているかを返す
        ''' </remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                ' Deleted users still count as entries and as edited. IsCardIdDuplicate uses this
                ' check to leave them out of card comparisons.
                Case Common.CEnumDefine.EEditFlag.Deleted

                    Return True

                Case Else

                    Return False
            End Select
        End Function
        ''' <summary>データセットへのアクセス用プロパティです。</summary>
        ''' <remarks>画面制御用のプロパティです。</remarks>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' XmlIgnore keeps this screen-control flag out of XML output. It starts True, SetDefault
        ''' sets it back to True, and Copy carries it over.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property
#End Region

#Region " CopyPaste "
        ''' <summary>
        ''' The two shared lists hold, in order, the column names of the clipboard header rows. The
        ''' shared constructor fills them once before any use of the class, and nothing here removes
        ''' names.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        Private Shared m_AuthPackageDataName As StringCollection
        Shared Sub New()
            ' Each Add must keep the same position as the matching Append in GetPackageDataRecord.
            ' Adding a name without its value there, or the reverse, shifts every later column.
            m_PackageDataName = New StringCollection
            '項目名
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
            ' ReferGroupNoList and ReferGroupEnableList are each a single column holding a
            ' colon-joined list, not one column per group.
            m_PackageDataName.Add("ReferGroupNoList")
            m_PackageDataName.Add("ReferGroupEnableList")

            ''スキャンＵＳＢ
            m_PackageDataName.Add("EnableScanToUsb")
            ''宛先手入力
            m_PackageDataName.Add("EnableAddressManualInput")

            '個人アイコン表示機能
            m_PackageDataName.Add("IconID")

            m_PackageDataName.Add("EnablePrintColorJobLimit")

            m_PackageDataName.Add("EnableWebBrowser")                           'WebBrowser
            m_PackageDataName.Add("EnableAuthDevice")                           '認証装置接続
            ''Mobile (機能制限)
            m_PackageDataName.Add("EnableMobilePrint")

            ''USBから印刷
            m_PackageDataName.Add("EnableUsbRead")

            ' CreateConditionAuto and ChangePassFlg, which follow, are filled from the IsAppend
            ' argument and from whether a password is set, not from stored settings.
            m_PackageDataName.Add("AccountStop")

            m_PackageDataName.Add("CreateConditionAuto")

            m_PackageDataName.Add("ChangePassFlg")

            m_PackageDataName.Add("EnablePrint2")                               'プリントの機能制限
            m_PackageDataName.Add("EnablePrintSend2")                           '保存したファイルからプリントの機能制限
            m_PackageDataName.Add("EnableScan2")                                'スキャンの機能制限
            m_PackageDataName.Add("EnableCopy2")                                'コピーの機能制限
            m_PackageDataName.Add("EnableFaxSend2")                             'ファクス送信の機能制限

            ' Each custom pattern has an enable column followed by a pattern column, and the
            ' pattern column stays empty while the pattern is disabled.
            m_PackageDataName.Add("CopyCustomPatternEnable")
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")

            m_PackageDataName.Add("ScanCustomPatternEnable")
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")

            m_PackageDataName.Add("SynchronizedTrack")

            'Box操作設定
            m_PackageDataName.Add("BoxOperation")


            '認証項目
            m_AuthPackageDataName = New StringCollection
            '項目名
            m_AuthPackageDataName.Add("UserNo")
            ' These seven names head the authentication-data rows. UserNo is filled from
            ' UserAuthData.AuthNo, and DeviceAuthMethod comes from the caller's argument.
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
            m_AuthPackageDataName.Add("AuthDataArea")

        End Sub

        ''' <summary>
        ''' クリップボードへコピーするためのヘッダ取得関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' All names but the last get a trailing tab, then the last is appended without one, so
            ' names A, B, C give "A<tab>B<tab>C". The list is never empty, because the shared
            ' constructor fills it.
            Dim buff As New StringBuilder
            '項目
            Dim Index As Integer
            For Index = 0 To m_PackageDataName.Count - 2
                buff.Append(m_PackageDataName(Index) + vbTab)
            Next
            buff.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return buff.ToString
        End Function
        ''' <summary>
        ''' クリップボードへコピーするためのヘッダ取得関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDataPackageHeader() As String
            ' This applies the same joining rule as GetPackageHeader to the seven authentication
            ' column names.
            Dim buff As New StringBuilder
            '項目
            Dim Index As Integer
            For Index = 0 To m_AuthPackageDataName.Count - 2
                buff.Append(m_AuthPackageDataName(Index) + vbTab)
            Next
            buff.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return buff.ToString
        End Function

        ''' <summary>
        ''' コピーデータ作成用関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Builds one tab-separated clipboard row for this user. IsAppend is written into the
            ' CreateConditionAuto column to mark the row as a new addition rather than an
            ' overwrite.
            Dim buff As New StringBuilder
            ' Values are appended in the exact order of m_PackageDataName, each followed by a tab,
            ' so a pasted row lines up column by column with the header.
            buff.Append(Me.AuthUserSetting.AuthNo + vbTab)
            buff.Append(Me.AuthUserSetting.UserType + vbTab)
            buff.Append(Me.AuthUserSetting.Address + vbTab)
            buff.Append(Me.AuthUserSetting.UserName + vbTab)
            buff.Append(Me.AuthUserSetting.Password + vbTab)
            buff.Append(Me.AuthUserSetting.ServerName + vbTab)
            buff.Append(Me.AuthUserSetting.TrackID + vbTab)
            buff.Append(Me.AuthUserSetting.TrackName + vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + vbTab)
            ' Each limit group writes its on/off flag before its value, as BoxNumberLimitOn
            ' precedes BoxNumberLimit in the header. BwPrint and ColorPrint add a Print column
            ' between the two.
            buff.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + vbTab)
            buff.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + vbTab)
            buff.Append(Me.AuthUserSetting.TotalPrint.LimitOn + vbTab)
            buff.Append(Me.AuthUserSetting.TotalPrint.Limit + vbTab)
            buff.Append(Me.AuthUserSetting.BwPrint.LimitOn + vbTab)
            buff.Append(Me.AuthUserSetting.BwPrint.Print + vbTab)
            buff.Append(Me.AuthUserSetting.BwPrint.Limit + vbTab)
            buff.Append(Me.AuthUserSetting.ColorPrint.LimitOn + vbTab)
            buff.Append(Me.AuthUserSetting.ColorPrint.Print + vbTab)
            buff.Append(Me.AuthUserSetting.ColorPrint.Limit + vbTab)
            buff.Append(Me.AuthUserSetting.ColorSend.Send + vbTab)
            buff.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)
            buff.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab)
            buff.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab)
            Dim buffGroupNo As StringBuilder
            buffGroupNo = New StringBuilder
            Dim iCount As Integer
            ' One count serves both group loops below, so the number list and the enable list
            ' always have the same number of parts.
            iCount = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count()
            ' Group numbers are joined with colons and no trailing colon, so groups 1, 3 and 5
            ' give "1:3:5". An empty list leaves the column empty, but it is still followed by its
            ' tab.
            For i As Integer = 0 To iCount - 2
                buffGroupNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")
            Next
            If iCount > 0 Then
                buffGroupNo.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(iCount - 1).ReferGroupNo)
            End If
            buff.Append(buffGroupNo.ToString)
            buff.Append(vbTab)
            Dim buffGroupEnable As StringBuilder
            buffGroupEnable = New StringBuilder
            ' Enable values are written for the same groups in the same order and joined the same
            ' way, so the nth part here belongs to the nth group number.
            For i As Integer = 0 To iCount - 2
                buffGroupEnable.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable + ":")
            Next
            If iCount > 0 Then
                buffGroupEnable.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(iCount - 1).Enable)
            End If
            buff.Append(buffGroupEnable.ToString)
            buff.Append(vbTab)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab)

            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab)

            '個人アイコン表示機能
            buff.Append(Me.AuthUserSetting.IconID + vbTab)

            buff.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)

            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)      'WebBrowser
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)      '認証装置接続

            ''Mobile (機能制限)
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)

            ''USBから印刷
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)

            ' Two computed columns follow AccountStop. The first is the IsAppend argument as True
            ' or False. The second is False only when Password is Nothing, so an empty string
            ' still writes True.
            buff.Append(Me.AuthUserSetting.AccountStop + vbTab)

            '新規追加か上書きかで、文字列を変える。
            buff.Append(IsAppend.ToString + vbTab)


            'パスワード有り(無し)
            If Me.AuthUserSetting.Password Is Nothing Then
                buff.Append(Boolean.FalseString)
            Else
                buff.Append(Boolean.TrueString)
            End If
            buff.Append(vbTab)

            buff.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint2 + vbTab)                          'プリントの機能制限
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend2 + vbTab)                      '保存したファイルからプリントの機能制限
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableScan2 + vbTab)                           'スキャンの機能制限
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy2 + vbTab)                           'コピーの機能制限
            buff.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend2 + vbTab)                        'ファクス送信の機能制限

            buff.Append(Me.AuthUserSetting.CopyCustomPattern.Enable + vbTab)

            ' When the copy pattern is disabled, only a tab is appended, so the pattern column
            ' keeps its place but stays empty.
            If Me.AuthUserSetting.CopyCustomPattern.IsEnable Then
                buff.Append(Me.AuthUserSetting.CopyCustomPattern.CustomPattern + vbTab)

            Else
                buff.Append(vbTab)

            End If

            buff.Append(Me.AuthUserSetting.ScanCustomPattern.Enable + vbTab)

            ' The scan pattern column follows the same placeholder rule.
            If Me.AuthUserSetting.ScanCustomPattern.IsEnable Then
                buff.Append(Me.AuthUserSetting.ScanCustomPattern.CustomPattern + vbTab)

            Else
                buff.Append(vbTab)

            End If

            ' An empty value or IsSynchronizedTrack being False both write "Off", so this column
            ' never comes out empty.
            If String.IsNullOrEmpty(Me.AuthUserSetting.SynchronizedTrack) _
                OrElse (Not Me.AuthUserSetting.IsSynchronizedTrack) Then
                buff.Append("Off" + vbTab)
            Else
                buff.Append(Me.AuthUserSetting.SynchronizedTrack + vbTab)
            End If

            'Box操作設定
            If String.IsNullOrEmpty(Me.AuthUserSetting.BoxOperation) OrElse _
                Me.AuthUserSetting.BoxOperation = "Public" Then
                ' An empty value or "Public" writes Public, and any other text writes Delete.
                buff.Append("Public")
            Else
                buff.Append("Delete")
            End If

            ' The row ends without a tab, matching the last header name from GetPackageHeader.
            Return buff.ToString

        End Function
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String) As String
            ' Builds one authentication row, taking the device authentication method from the
            ' caller and everything else from UserAuthData.
            Dim buff As New StringBuilder

            ' The AuthDataArea text picks the source. "SecondArea" uses AuthData2, while
            ' "FirstArea" and any other value, including Nothing, use AuthData. The data column
            ' below repeats the same choice.
            Dim authDataLength As Integer = 0
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' Length / 2 is a Double, and Convert.ToInt32 rounds halves to the even integer.
                ' So 16 hex characters give 8 bytes, and 15 or 17 characters also give 8.
                authDataLength = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                authDataLength = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
            Else
                authDataLength = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            End If
            buff.Append(UserAuthData.AuthNo + vbTab)
            buff.Append(sDeviceAuthMethod + vbTab)
            buff.Append(UserAuthData.CardType + vbTab)
            ' The size column is the byte count, half the hex length, not the length of the
            ' encoded text written next.
            buff.Append(CStr(authDataLength) + vbTab)
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' The data column carries the chosen hex field after
                ' CDataUtility.ConvertHexDataToMimeData, not the raw hex text.
                buff.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                buff.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) + vbTab)
            Else
                buff.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) + vbTab)
            End If
            buff.Append(UserAuthData.BiometricAuthDeviceType)
            buff.Append(vbTab)
            ' AuthDataArea is written last with no trailing tab, so the row ends the same way as
            ' GetAuthDataPackageHeader.
            buff.Append(UserAuthData.AuthDataArea)
            Return buff.ToString

        End Function

        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional sBioType As String = "") As Boolean
            ' Three early exits give False: no UserAuthData, both data fields Nothing or empty, or
            ' a requested type of None.
            If UserAuthData Is Nothing Then
                Return False
            End If
            If (UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0) AndAlso _
               (UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0) Then
                Return False
            End If
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If

            'UserAuthData.AuthDataが16進数であることを前提としている
            '2桁で1バイトとし、サイズチェックをする
            Dim hexSize As Integer = 0
            ' The size comes from AuthData when it has content and from AuthData2 otherwise. The
            ' checks above guarantee that one of them is non-empty here.
            If UserAuthData.AuthData IsNot Nothing AndAlso UserAuthData.AuthData.Length > 0 Then
                hexSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            Else
                hexSize = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
            End If
            ' Each device type needs an exact byte count, Multiple accepts any non-zero size, and
            ' a type not listed here passes. Example: 32 hex characters give 16, which Hid,
            ' HidIClass, MifarePid, LegicPid and Android accept but Felica, needing 8, rejects.
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' An empty biometric type is filled in from sBioType, so this check changes
                    ' UserAuthData as a side effect. With the default empty sBioType it stays
                    ' empty and falls to the last branch.
                    If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                        UserAuthData.BiometricAuthDeviceType = sBioType
                    End If

                    ' "Au101" and any other biometric type need 376 bytes, while "Au102" needs
                    ' 536.
                    If UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If hexSize <> 376 Then
                            Return False
                        End If
                    ElseIf UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If hexSize <> 536 Then
                            Return False
                        End If
                    Else
                        If hexSize <> 376 Then
                            Return False
                        End If
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    ' Felica needs 8 bytes and Mifare 4, that is 16 and 8 hex characters.
                    If hexSize <> 8 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If hexSize <> 4 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If hexSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If hexSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If hexSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If hexSize <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    ' Ssfc, FcfGeneral and FcfCampus all need 272 bytes, which is 544 hex
                    ' characters.
                    If hexSize <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If hexSize <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If hexSize <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    ' Multiple accepts any size above zero. A single hex character rounds to zero
                    ' and is rejected.
                    If hexSize = 0 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If hexSize <> 16 Then
                        Return False
                    End If
            End Select
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' CUserInfoオブジェクトを配列で格納できるコレクションです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <Serializable()> _
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region " Code "

        ''' <summary>
        ''' インデックスの位置の要素を取得または設定します。
        ''' </summary>
        Default Public Property [Item](ByVal index As Integer) As CUserInfo
            Get
                Return CType(Me.List(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 指定された要素をコレクションの末尾に追加します。
        ''' </summary>
        ''' <param name="value">コレクションの末尾に加えるオブジェクト。
        ''' </param>
        ''' <returns>コレクション内に要素が挿入されたインデックス。
        ''' </returns>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return Me.List.Add(value)

        End Function

        ''' <summary>
        ''' 指定された要素のコレクション内でのインデックスを返します。
        ''' </summary>
        ''' <param name="value">インデックスを探し出すオブジェクト。
        ''' </param>
        ''' <returns>既存の場合は0から始まるインデックス。存在しない場合は-1。
        ''' </returns>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer

            Return Me.List.IndexOf(value)

        End Function

        ''' <summary>
        ''' 指定された要素をコレクションの指定されたインデックス位置に挿入します。
        ''' </summary>
        ''' <param name="index">挿入の基準となる0から始まるインデックス。
        ''' </param>
        ''' <param name="value">挿入するオブジェクト。
        ''' </param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)

            Me.List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' コレクションから最初に検出される特定のオブジェクトを削除します。
        ''' </summary>
        ''' <param name="value">コレクションから削除するオブジェクト。
        ''' </param>
        Public Sub Remove(ByVal value As CUserInfo)

            Me.List.Remove(value)

        End Sub

        ''' <summary>
        ''' 要素がコレクション内に存在するかどうかを判断します。
        ''' </summary>
        ''' <param name="value">コレクション内で検索するオブジェクト。
        ''' </param>
        ''' <returns>オブジェクトが存在する場合はtrue。存在しない場合はfalse。
        ''' </returns>
        Public Function Contains(ByVal value As CUserInfo) As Boolean

            Return Me.List.Contains(value)

        End Function


        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            '自分を複製する
            Dim objInfo As New CUserInfoCollection
            ' Each user is copied through CUserInfo.Copy, so the result holds new CUserInfo
            ' objects in the same order.
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            '複製したオブジェクトを返す
            Return objInfo
        End Function

        ''' <summary>
        ''' 値の比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>True：等しい False：等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Comparison goes by position through CUserInfo.Equals, so the same users in a
            ' different order are not equal, and edit flags are not compared.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' 認証ユーザーの認証Noをキーとしてコレクション中のデータにアクセスする
        ''' </summary>
        ''' <value>認証No</value>
        ''' <returns>CUserInfoオブジェクト</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Entries whose AuthNo is not numeric are skipped. The first numeric match is
                ' returned, so "007" matches 7, and Nothing comes back when none match.
                For i As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then

                            Return Me.Item(i)
                        End If
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' EEditFlag.Registeredのユーザーの個数を取得する
        ''' </summary>
        ''' <returns>EEditFlag.Registeredのユーザーの個数（Integer)</returns>
        ''' <remarks>
        ''' EEditFlag.Registeredのユーザーの個数を取得する
        ''' </remarks>
        Public Function GetEntryCount() As Integer

            ' Only Registered users are counted. Modified, Appended and Deleted users, which
            ' IsEntry treats as entries, are not.
            Dim num As Integer = 0

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    num += 1
                End If
            Next

            Return num
        End Function

        ''' <summary>
        ''' エラーがあるかを返す
        ''' </summary>
        ''' <returns>True：エラーがある False：エラーがない</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Returns True as soon as one user is in OnError or OnErrorDuplicate, and False for an
            ' empty collection.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集されたものがあるかを返す
        ''' </summary>
        ''' <returns>True：編集されたものがある False：編集されたものがない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True as soon as one user is Modified, Appended or Deleted, and False for an
            ' empty collection.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' カードIDの重複チェックを行う
        ''' </summary>
        ''' <returns>True：重複していない　False：重複している</returns>
        ''' <remarks></remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' True means no other live user has this card ID. The entry at listIdx and Deleted
            ' users are skipped, and only AuthData, not AuthData2, is compared. Passing -1 as
            ' listIdx checks every user.
            For i As Integer = 0 To Me.Count - 1
                If i <> listIdx Then
                    If Not Me.Item(i).IsDeleted Then
                        If Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        End Function

#End Region

#Region " ICopier "

        ''' <summary>
        '''	バージョン識別キーの取得
        ''' </summary>
        ''' <returns>バージョン識別キー</returns>
        ''' <remarks>
        '''	バージョン識別キーの取得
        ''' </remarks>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey

            ' This constant key is returned through ICopyPastable and is the same for every
            ' instance.
            Return "DataObjectV54"

        End Function

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks>コピーを作成する</remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Clone hands back Copy, so ICloneable callers receive new CUserInfo objects rather
            ' than this collection.
            Return Me.Copy
        End Function

        ''' <summary>
        ''' データ数の取得
        ''' </summary>
        ''' <returns>データ数</returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' DataCount is the plain item count, including Deleted and error entries.
            Return Me.Count
        End Function

#End Region

#Region "ISerializable"
        ''' <summary>
        ''' バージョンを記録する為に使用
        ''' </summary>
        ''' <param name="info">シリアル化したオブジェクトデータを保持するSerializationInfo</param>
        ''' <param name="context">シリアル化に使用するストリームの送り先</param>
        ''' <remarks>バージョンを記録する為に使用</remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                                 ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            '-----------------------------------------------------
            'データをシリアル化するときに使用される型情報を設定
            '-----------------------------------------------------
            info.SetType(GetType(CUserInfoCollection))
        End Sub
#End Region

    End Class

End Namespace
