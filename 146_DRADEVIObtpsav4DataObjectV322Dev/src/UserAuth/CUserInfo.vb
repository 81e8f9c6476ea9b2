' Models one user record for device authentication, plus a list of such records. CUserInfo joins
' three parts (the user setting, its counters and its authentication data) with an edit flag that
' the Is* predicates map onto states, and with a counter-clear flag kept as text so it serializes
' to XML. Two shared name lists, filled once by the static constructor, supply the tab-separated
' header rows, and the two record builders must follow their column order. CUserInfoCollection
' wraps CollectionBase with typed access, a deep Copy, an order-sensitive Equals, lookups by
' authentication number and card data, and the ICopyPastable members.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth

    ''' <summary>
    ''' ユーザー認証データクラスです
    ''' </summary>
    <XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo

#Region "public property"
        ''' <summary>認証ユーザー設定情報</summary>
        Public Property AuthUserSetting() As Parameter.CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal value As Parameter.CAuthUserSetting)
                myAuthUserSetting = value
            End Set
        End Property

        ''' <summary>認証ユーザーカウンター情報</summary>
        Public Property AuthCounter() As Parameter.CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal value As Parameter.CAuthCounter)
                myAuthCounter = value
            End Set
        End Property

        ''' <summary>ユーザー認証情報</summary>
        Public Property UserAuthData() As Parameter.CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal value As Parameter.CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

        ''' <summary>編集状態</summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds the counter-clear state as the text "True" or "False" so that it goes into the
        ''' XML; IsExecuteCounterClear is the Boolean view of the same field.
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property
#End Region

#Region "private property"
        ''' <summary>
        ''' Each part is created together with the record, so Copy, Equals and the record builders
        ''' can use them without a null check until a caller assigns Nothing.
        ''' </summary>
        Private myAuthUserSetting As New Parameter.CAuthUserSetting
        Private myAuthCounter As New Parameter.CAuthCounter
        Private myUserAuthData As New Parameter.CUserAuthData
        ''' <summary>
        ''' A new record counts as not registered, so IsEntry, IsEdited, IsError and IsDeleted all
        ''' return False for it.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' CStr(False) yields "False", the same text that IsExecuteCounterClear writes back, so the
        ''' string and Boolean forms stay interchangeable.
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' 初期化
            MyBase.New()
        End Sub
#End Region

#Region "public Method"
        ''' <summary>
        ''' クラス内のコピーメソッド
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CUserInfo
            '// コピー生成
            Dim objInfo As New CUserInfo
            '// コピー
            With objInfo
                ' The three parts are copied through their own Copy methods. EditFlag, the
                ' counter-clear text and the display flag are plain values and are assigned
                ' directly.
                .AuthUserSetting = AuthUserSetting.Copy()
                .AuthCounter = AuthCounter.Copy()
                .UserAuthData = UserAuthData.Copy()
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                .IsDisplayValue = IsDisplayValue
            End With
            Return (objInfo)
        End Function

        ''' <summary>
        ''' クラス内の比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            '// 比較
            With objInfo
                ' Compares the three parts and then the counter-clear text, stopping at the first
                ' difference. EditFlag and IsDisplayValue are not compared, so two records that
                ' differ only in edit state or visibility are equal.
                If Not AuthUserSetting.Equals(.AuthUserSetting) Then
                    Return (False)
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

        ''' <summary>
        ''' メンバ変数 初期化(デフォルト値)
        ''' </summary>
        Public Sub SetDefault()
            '// デフォルト値
            myAuthUserSetting.SetDefault()
            ' AuthUserSetting and AuthCounter are reset in place through their own SetDefault,
            ' while UserAuthData keeps its current value.
            myAuthCounter.SetDefault()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub


        ''' <summary>
        ''' 該当のデータレコードが階層的に下のデータレコードを持っているかどうか.
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Registered and the three editing states count as an entry; NotRegistered and the two
            ' error states do not.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted, _
                     Common.CEnumDefine.EEditFlag.Registered
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' 該当のデータレコードが編集中かどうか.
        ''' </summary>
        Public Function IsEdited() As Boolean
            '// 未登録以外
            Select Case myEditFlag
                ' The same set as IsEntry minus Registered, so a record that is registered and
                ' unchanged is an entry but is not edited.
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' 該当のデータレコードがエラーかどうか.
        ''' </summary>
        Public Function IsError() As Boolean
            '// エラー中かどうか
            Select Case myEditFlag
                ' OnError and OnErrorDuplicate are the only states treated as errors.
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' 該当のデータレコードがコレクションの要素として存在しているかを調べます.
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, and the two state sets do not overlap. A record therefore
            ' exists when it falls in either set: Deleted and OnErrorDuplicate both give True,
            ' while NotRegistered gives False.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 該当のデータレコードが削除中かどうか.
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary> カウンタークリアの状態  </summary>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool converts the stored text, so "True" and "False" map back to Booleans; any
                ' other non-numeric text makes the conversion throw.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 表示状態
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property
#End Region

#Region "パッケージデータIF"

        ''' <summary>パッケージデータ項目リスト</summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' The display state stays out of the XML because IsDisplayValue is XmlIgnore. Copy carries
        ''' it over and SetDefault restores it to True.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>認証パッケージデータ項目リスト</summary>
        Private Shared m_AuthPackageDataName As StringCollection

        ''' <summary>
        ''' クラスの静的な初期化処理
        ''' </summary>
        Shared Sub New()
            '// パッケージデータ
            m_PackageDataName = New StringCollection()
            ' The order of these names is the column order of GetPackageHeader and must match the
            ' append order in GetPackageDataRecord. The list holds 31 names.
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
            m_PackageDataName.Add("ReferGroupNoList") '//コロン(:)別
            m_PackageDataName.Add("ReferGroupEnableList") '//コロン(:)別
            m_PackageDataName.Add("EnableScanToUsb")

            '// 認証パッケージデータ
            m_AuthPackageDataName = New StringCollection()
            ' Five columns, matching the five fields that GetAuthDataPackageDataRecord writes in
            ' the same order.
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
        End Sub

        ''' <summary>
        ''' パッケージの列ヘッダ項目を取得します
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            '// 作業バッファ
            Dim builder As New System.Text.StringBuilder

            '// ヘッダ項目
            For cnt As Integer = 0 To m_PackageDataName.Count - 2
                ' Every name but the last is appended with a trailing tab and the last without
                ' one, so 31 names give 30 tab separators. The loop assumes the list is not empty,
                ' which the static constructor ensures.
                builder.Append(m_PackageDataName(cnt) & vbTab)
            Next
            builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return builder.ToString
        End Function

        ''' <summary>
        ''' 認証データパッケージの列ヘッダ項目を取得します
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            '// 作業バッファ
            Dim builder As New System.Text.StringBuilder

            '// ヘッダ項目
            For cnt As Integer = 0 To m_AuthPackageDataName.Count - 2
                ' Uses the same join as GetPackageHeader, so the 5 names become 5 columns
                ' separated by 4 tabs.
                builder.Append(m_AuthPackageDataName(cnt) & vbTab)
            Next
            builder.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return builder.ToString
        End Function

        ''' <summary>
        ''' パッケージのデータレコードを取得します
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            '// 作業バッファ
            Dim builder As New System.Text.StringBuilder

            '// データ項目
            With AuthUserSetting
                ' Each value is written in the order of m_PackageDataName and followed by a tab,
                ' including the last field, so any reordering here must be mirrored in the static
                ' constructor.
                builder.Append(.AuthNo & vbTab)
                builder.Append(.UserType & vbTab)
                builder.Append(.Address & vbTab)
                builder.Append(.UserName & vbTab)
                builder.Append(.Password & vbTab)
                builder.Append(.ServerName & vbTab)
                builder.Append(.TrackID & vbTab)
                builder.Append(.TrackName & vbTab)
                With .FunctionLimit
                    builder.Append(.EnablePrint & vbTab)
                    builder.Append(.EnablePrintSend & vbTab)
                    builder.Append(.EnableScan & vbTab)
                    builder.Append(.EnableCopy & vbTab)
                    builder.Append(.EnableFaxSend & vbTab)
                    builder.Append(.EnableBox & vbTab)
                End With
                With .BoxNumberLimit
                    ' The box, total, black-and-white and color limit groups each write their
                    ' switch before the limit. The two print groups also put Print between the
                    ' switch and the limit, matching the LimitOn, Print, Limit header names.
                    builder.Append(.LimitOn & vbTab)
                    builder.Append(.Limit & vbTab)
                End With
                With .TotalPrint
                    builder.Append(.LimitOn & vbTab)
                    builder.Append(.Limit & vbTab)
                End With
                With .BwPrint
                    builder.Append(.LimitOn & vbTab)
                    builder.Append(.Print & vbTab)
                    builder.Append(.Limit & vbTab)
                End With
                With .ColorPrint
                    builder.Append(.LimitOn & vbTab)
                    builder.Append(.Print & vbTab)
                    builder.Append(.Limit & vbTab)
                End With
                With .ColorSend
                    builder.Append(.Send & vbTab)
                End With
                With .ReferLicence
                    With .ReferLevelSetting
                        builder.Append(.EnableReferLevel & vbTab)
                        builder.Append(.ReferLevel & vbTab)
                    End With
                    With .ReferGroupSetting
                        builder.Append(.EnableReferGroup & vbTab)
                        Dim objTmpS As New Text.StringBuilder
                        ' Group numbers and enable flags are written as two parallel
                        ' colon-separated fields built from the same list, so position n in both
                        ' fields belongs to the same group. For example, groups 1 and 3 enabled
                        ' True and False give "1:3" and "True:False".
                        Dim objLeng As Integer = .ReferGroupList.Count
                        For intLp As Integer = 0 To objLeng - 2
                            objTmpS.Append(.ReferGroupList(intLp).ReferGroupNo & ":")
                        Next
                        ' An empty group list writes empty fields, but the tabs after them are
                        ' still appended, so the column count stays fixed.
                        If objLeng > 0 Then
                            objTmpS.Append(.ReferGroupList(objLeng - 1).ReferGroupNo)
                        End If
                        builder.Append(objTmpS.ToString)
                        builder.Append(vbTab)
                        Dim objTmpE As New Text.StringBuilder
                        For intLp As Integer = 0 To objLeng - 2
                            objTmpE.Append(.ReferGroupList(intLp).Enable & ":")
                        Next
                        If objLeng > 0 Then
                            objTmpE.Append(.ReferGroupList(objLeng - 1).Enable)
                        End If
                        builder.Append(objTmpE.ToString)
                        builder.Append(vbTab)
                    End With
                End With
                With .FunctionLimit
                    ' EnableScanToUsb comes from FunctionLimit but is written last, matching its
                    ' place at the end of the header list.
                    builder.Append(.EnableScanToUsb & vbTab)
                End With
            End With

            Return builder.ToString
        End Function

        ''' <summary>
        ''' 認証データのパッケージデータレコードを取得します
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord() As String
            '// 作業バッファ
            Dim builder As New System.Text.StringBuilder
            ' Stays 0 when there is no authentication data, so the size column then reads 0.
            Dim intLength As Integer = 0

            '// データ項目
            If UserAuthData.AuthData IsNot Nothing Then
                ' AuthData is treated as text with two characters per byte, so half its length is
                ' the byte count; for example, 16 characters give 8. The division is
                ' floating-point, and Convert.ToInt32 rounds halves to even.
                intLength = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            End If

            With UserAuthData
                ' The first field, which sits under the header name UserNo, takes
                ' UserAuthData.AuthNo. The last field has no trailing tab, matching the header.
                builder.Append(.AuthNo & vbTab)
                builder.Append(.DeviceAuthMethod & vbTab)
                builder.Append(.CardType & vbTab)
                builder.Append(intLength & vbTab)
                builder.Append(CDataUtility.ConvertHexDataToMimeData(.AuthData))
            End With

            Return builder.ToString
        End Function
        ''' <summary>
        ''' 装置の認証方式に応じた認証データを保持しているかを返します.
        ''' </summary>
        ''' <param name="deviceAuthType">装置の認証方式</param>
        ''' <returns>このサイズのときTrue</returns>
        Public Function HasAuthData(ByVal deviceAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            ' Missing data, empty data or a device with no authentication type yields False before
            ' any length check.
            If UserAuthData Is Nothing Then Return False
            If UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0 Then
                Return False
            End If

            If deviceAuthType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If

            ' The length is half the character count and is then compared per type: Biometric
            ' needs 376, Felica 8 and Mifare 4. For example, 16 characters give 8 and pass for
            ' Felica only. Device types not listed fall through to True whenever data is present.
            Dim length As Integer = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            Select Case deviceAuthType
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If length <> 188 * 2 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If length <> 4 * 2 Then Return False
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If length <> 2 * 2 Then Return False
            End Select

            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' コレクションクラス
    ''' </summary>
    <XmlType([Namespace]:="DataObjectV322.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Property"

        ''' <summary>
        ''' 要素を返します
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As CUserInfo
            Get
                ' The cast expects a CUserInfo; the typed Add, Insert and this setter accept only
                ' that type.
                Return CType(Me.List(Index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                Me.List(Index) = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' 要素を追加します
        ''' </summary>
        ''' <param name="value">追加要素</param>
        ''' <returns>インデックス位置</returns>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' 指定された要素のインデックス位置を返します
        ''' </summary>
        ''' <param name="value">対象要素</param>
        ''' <returns>インデックス位置、失敗したときは -1</returns>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素を挿入します
        ''' </summary>
        ''' <param name="index">this[index]に追加され、現在の位置にある要素および以降の要素は1つずつ後方に移動します。</param>
        ''' <param name="value">追加要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除します
        ''' </summary>
        ''' <param name="value">削除対象</param>
        Public Sub Remove(ByVal value As CUserInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された要素が格納されているかを調べます
        ''' </summary>
        ''' <param name="value">対象要素</param>
        ''' <returns>TRUEのとき含んでいる</returns>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' クラス内の複製メソッド
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CUserInfoCollection
            '// コピー生成
            Dim objInfo As New CUserInfoCollection
            '// 要素をコピー
            For Index As Integer = 0 To Count - 1
                ' Each element is duplicated through CUserInfo.Copy, so the new list shares no
                ' record with this one.
                objInfo.Add(Me.Item(Index).Copy)
            Next
            Return (objInfo)
        End Function

        ''' <summary>
        ''' クラス内の比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            '// 非ナル判定
            If objInfo Is Nothing Then
                Return (False)
            End If
            With objInfo
                '// 個数判定 →一致しないなら比較不能
                If .Count <> Me.Count Then
                    Return (False)
                End If

                '// 同一インデックス要素の比較
                For Index As Integer = 0 To Count - 1
                    ' Elements are compared by position, so the same records in a different order
                    ' make the lists unequal; two empty lists are equal.
                    If Not .Item(Index).Equals(Me.Item(Index)) Then
                        Return (False)
                    End If
                Next
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' 認証番号からデータを取得します
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Returns the first record whose setting AuthNo is numeric and converts to the
                ' given number, skipping non-numeric values; for example, "007" matches 7. Returns
                ' Nothing when no record matches.
                For Index As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me.Item(Index).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Me.Item(Index).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me.Item(Index)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' 件数を調べます.
        ''' </summary>
        ''' <returns>階層的に下位の要素をもつレコードの数</returns>
        Public Function GetEntryCount() As Integer
            ' Counts only records flagged Registered, which is a narrower set than IsEntry uses;
            ' IsEntry also includes Modified, Appended and Deleted.
            Dim iRet As Integer = 0
            For Index As Integer = 0 To Count - 1
                If Me.Item(Index).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    iRet += 1
                End If
            Next
            Return iRet
        End Function

        ''' <summary>
        ''' エラーが発生しているかを調べます.
        ''' </summary>
        ''' <returns>TRUEのときエラー発生している</returns>
        Public Function IsError() As Boolean
            ' Stops at the first record in an error state; an empty list gives False.
            For Index As Integer = 0 To Count - 1
                If Me.Item(Index).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集中かを調べます.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For Index As Integer = 0 To Count - 1
                If Me.Item(Index).IsEdited Then
                    Return True
                End If
            Next
            Return False

        End Function

        ''' <summary>
        ''' カードの認証情報がすでに登録されているかどうか調べます
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' Skips the record at listIdx and any Deleted record, then compares AuthData with
            ' CardAuthID as text. Returns False as soon as another record holds the same data, and
            ' True when none does. A listIdx outside 0 to Count-1 skips nothing.
            For idx As Integer = 0 To Me.Count - 1
                If idx <> listIdx Then
                    If Not Me.Item(idx).IsDeleted Then
                        If Me.Item(idx).UserAuthData.AuthData = CardAuthID Then
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        End Function
#End Region

        ''' <summary>
        ''' バージョンキーを返します
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' A fixed key naming this data-object layout for ICopyPastable.
            Return "DataObjectV322"
        End Function

        ''' <summary>
        ''' ICloneable.Cloneの実装です。ディープコピーを行います.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Clone performs the same deep copy as Copy.
            Return Me.Copy
        End Function

        ''' <summary>
        ''' ISerializableを実装するオブジェクトであることを明示
        ''' </summary>
        Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ICopyPastable.GetObjectData
            '// ライブラリのデシリアライズが先に走ってしまうため明示的にシリアライズを行う
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' DataCountを返します
        ''' </summary>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

    End Class

End Namespace
