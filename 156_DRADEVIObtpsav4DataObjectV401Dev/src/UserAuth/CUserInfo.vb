' Holds one user's device authentication record: settings, usage counters, authentication data, a
' counter-clear switch kept as text, and an edit-state flag that the Is* queries read to classify
' the record. CUserInfoCollection gathers these records and answers list-wide questions: whether
' any record has an error or edit, how many are registered, lookup by AuthNo, and whether a card
' value is unique. Records are exported as tab-separated text. The shared constructor fills two
' static column-name lists once, the shared header builders join those names, and the instance
' record builders emit values in the same order. Copy makes deep copies through each part's own
' Copy, and the collection implements ICopyPastable by delegating to Copy and Count.
Imports System
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Namespace UserAuth

    ''' <summary>
    ''' XmlSerializer writes the five public read/write properties. IsExecuteCounterClear and
    ''' IsDisplayValue are marked XmlIgnore, so only the text form of the counter-clear switch is
    ''' stored and the display flag is not stored at all.
    ''' </summary>
    <XmlType("UserInfo")> _
    Public Class CUserInfo



#Region " Members "
        '-------------
        ' AuthUserSetting attribute
        '-------------
        Private myAuthUserSetting As New CAuthUserSetting

        '-------------
        ' AuthCounter attribute
        '-------------
        Private myAuthCounter As New CAuthCounter

        '-------------
        ' UserAuthData attribute
        '-------------
        Private myUserAuthData As New CUserAuthData

        '-------------
        ' EditFlag attribute
        '-------------
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

        '-------------
        ' ExecuteCounterClear attribute
        '-------------
        Private myExecuteCounterClear As String = CStr(False)

        '-------------
        ' IsDisplay フラグ：ユーザー情報が表示される際にはTrue
        '-------------
        Private myIsDisplay As Boolean = True
#End Region

#Region " Properties "
        ''' <summary>
        ''' AuthUserSetting attribute
        ''' </summary>
        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' AuthCounter attribute
        ''' </summary>
        Public Property AuthCounter() As CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property
        ''' <summary>
        ''' UserAuthData attribute
        ''' </summary>
        Public Property UserAuthData() As CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal Value As CUserAuthData)
                myUserAuthData = Value
            End Set
        End Property
        ''' <summary>
        ''' EditFlag attribute
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' ExecuteCounterClear attribute
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                ' This text is the serialized form of the switch that IsExecuteCounterClear reads
                ' and writes. It starts as CStr(False), which is "False".
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

#End Region

#Region " Constructor "
        ''' <summary>
        ''' Constructor for CUserInfo
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

        ''' <summary>
        ''' make deep copy
        ''' </summary>
        Public Function Copy() As CUserInfo
            ' Nested objects are copied through their own Copy. The enum and the strings are
            ' assigned directly, since enums are values and strings are immutable. IsDisplayValue
            ' is copied too, so a copy keeps its display state even though that state is never
            ' serialized.
            Dim retObject As New CUserInfo
            With retObject
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return retObject
        End Function

        ''' <summary>
        ''' Checks if values of the data object equals with this object's.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Only four members are compared, and the method returns at the first mismatch.
            ' EditFlag and IsDisplayValue are ignored, so records that differ only in edit state
            ' count as equal. ExecuteCounterClear is compared as text with an ordinal
            ' String.Equals, so "False" and "false" differ.
            With objInfo
                If AuthUserSetting.Equals(.AuthUserSetting) = False Then
                    Return False
                End If
                If AuthCounter.Equals(.AuthCounter) = False Then
                    Return False
                End If
                If UserAuthData.Equals(.UserAuthData) = False Then
                    Return False
                End If
                If ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the settings, the counter, the edit flag, the counter-clear text and the display
        ''' flag. UserAuthData is left unchanged, so authentication data survives a reset.
        ''' </summary>
        Public Overloads Sub SetDefault()
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 対象レコード(Info)が登録されているか判断します。
        ''' </summary>
        ''' <returns>登録されているか</returns>
        Public Function IsEntry() As Boolean

            ' Only the four listed flags count as an entry. NotRegistered, OnError and
            ' OnErrorDuplicate all give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    ' Modified 変更されている
                    ' Appended 追加処理がされている
                    ' Deleted 削除処理がされている
                    ' Registered 登録されているレコード
                    Return True

                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 対象レコード(Info)が編集されているか判断します。
        ''' </summary>
        ''' <returns>編集されているか</returns>
        Public Function IsEdited() As Boolean

            ' This is the same set as IsEntry minus Registered, so a registered record that has
            ' not been changed gives False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    ' Modified 変更されている
                    ' Appended 追加処理がされている
                    ' Deleted 削除処理がされている
                    Return True

                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 対象レコード(Info)に、エラーがあったか判断します。
        ''' </summary>
        ''' <returns>重複か</returns>
        Public Function IsError() As Boolean

            ' Both error flags count as errors, including the duplicate case.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    ' OnError エラー発生
                    Return True

                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 対象レコード(Info)が存在しているか判断します。
        ''' </summary>
        ''' <returns>存在しているか</returns>
        Public Function IsExist() As Boolean

            ' Or evaluates both calls. For example, OnErrorDuplicate makes IsEntry False and
            ' IsError True, so the record still exists, while NotRegistered gives False from both.
            Return IsEntry() Or IsError()

        End Function

        ''' <summary>
        ''' 対象レコード(Info)が削除済みか判断します。
        ''' </summary>
        ''' <returns>存在しているか</returns>
        Public Function IsDeleted() As Boolean

            ' Deleted is the only flag that qualifies. A Deleted record still answers True to
            ' IsEntry, IsEdited and IsExist.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select
        End Function

#Region " _ExecuteCounterClear properties "

        ''' <summary>
        ''' ExecuteCounterClearの値がTrueかFalseかを判定します。
        ''' </summary>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool converts the stored text. Values written by the setter ("True" or "False")
                ' round-trip cleanly, but text that VB cannot convert to a Boolean raises
                ' InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through CStr keeps the serialized ExecuteCounterClear text in step with
                ' this Boolean view.
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' IsDisplay フラグ
        ''' </summary>
        ''' <remarks>ユーザー情報が表示されるときに、True</remarks>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' Because this property is XmlIgnore, a record rebuilt from XML always starts with
                ' the field default of True.
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' These two static lists define the column order of the two export headers. The shared
        ''' constructor fills them once, before any use, and GetPackageDataRecord and
        ''' GetAuthDataPackageDataRecord must emit their values in exactly this order.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection
        Private Shared m_AuthPackageDataName As New StringCollection
        Shared Sub New()
            ' Users.datに対応するヘッダ情報を登録
            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")
            m_PackageDataName.Add("Address")
            m_PackageDataName.Add("UserName")
            m_PackageDataName.Add("Password")
            m_PackageDataName.Add("ServerName")
            m_PackageDataName.Add("TrackID")
            m_PackageDataName.Add("TrackName")
            ' 機能制限
            m_PackageDataName.Add("EnablePrint")
            m_PackageDataName.Add("EnablePrintSend")
            m_PackageDataName.Add("EnableScan")
            m_PackageDataName.Add("EnableCopy")
            m_PackageDataName.Add("EnableFaxSend")
            m_PackageDataName.Add("EnableBox")
            ' Boxナンバー(Limit)
            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit")
            ' トータルプリント数(Limit)
            m_PackageDataName.Add("TotalPrintLimitOn")
            m_PackageDataName.Add("TotalPrintLimit")
            ' トータルプリント数(BWプリント数 + カラープリント数)
            m_PackageDataName.Add("BwPrintLimitOn")
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")
            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")
            m_PackageDataName.Add("ColorSend")
            ' 参照グループ
            m_PackageDataName.Add("EnableReferLevel")
            m_PackageDataName.Add("ReferLevel")
            m_PackageDataName.Add("EnableReferGroup")
            m_PackageDataName.Add("ReferGroupNoList")
            m_PackageDataName.Add("ReferGroupEnableList")

            'USB へのスキャン
            m_PackageDataName.Add("EnableScanToUsb")

            ' The authentication-data export has five columns. The first is labelled UserNo, but
            ' the record builder fills it from UserAuthData.AuthNo.
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
        End Sub


        ''' <summary>
        ''' インポート／エクスポート(Simple)パッケージデータのヘッダを含めた文字列を返します。
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim ret As New StringBuilder
            Dim i As Integer

            ' The loop stops one short, so the last name gets no trailing tab: 31 names produce 30
            ' tabs. It relies on the list being non-empty, which the shared constructor ensures.
            For i = 0 To m_PackageDataName.Count - 2
                ret.Append(m_PackageDataName(i) & Constants.vbTab)
            Next
            ret.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return ret.ToString
        End Function

        ''' <summary>
        ''' インポート(Simple)パッケージデータのヘッダを含めた文字列を返します。
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            ' With the five names this yields "UserNo", "DeviceAuthMethod", "CardType",
            ' "AuthDataSize" and "AuthData" joined by four tabs.
            Dim ret As New StringBuilder
            Dim i As Integer

            For i = 0 To m_AuthPackageDataName.Count - 2
                ret.Append(m_AuthPackageDataName(i) & Constants.vbTab)
            Next
            ret.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return ret.ToString
        End Function
        ''' <summary>
        ''' インポート／エクスポート(Simple)パッケージデータのレコードを文字列を返します。
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim ret As New StringBuilder

            ' Field order must match m_PackageDataName exactly. Both have 31 fields, and neither
            ' ends with a tab.
            ret.Append(Me.AuthUserSetting.AuthNo & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.UserType & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.Address & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.UserName & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.Password & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.ServerName & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.TrackID & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.TrackName & Constants.vbTab)
            ' 機能制限
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & Constants.vbTab)
            ' Boxナンバー
            ret.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & Constants.vbTab)
            ' トータル数(BW + Color)
            ret.Append(Me.AuthUserSetting.TotalPrint.LimitOn & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.TotalPrint.Limit & Constants.vbTab)
            ' Bwプリント数
            ret.Append(Me.AuthUserSetting.BwPrint.LimitOn & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.BwPrint.Print & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.BwPrint.Limit & Constants.vbTab)
            ' カラープリント数
            ret.Append(Me.AuthUserSetting.ColorPrint.LimitOn & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.ColorPrint.Print & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.ColorPrint.Limit & Constants.vbTab)
            ' カラー送信数
            ret.Append(Me.AuthUserSetting.ColorSend.Send & Constants.vbTab)
            ' 参照グループ
            ret.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & Constants.vbTab)
            ret.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & Constants.vbTab)
            'リストに対応してない為、暫定対応
            Dim refGroupNoListValue As StringBuilder
            refGroupNoListValue = New StringBuilder
            ' Both refer-group columns come from the same list and the same count, so position k
            ' in the number list and in the enable list describe the same group.
            Dim refGroupListCnt As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            Dim rGN As Integer
            ' Each group number except the last is followed by a colon. Two groups numbered 1 and
            ' 3 give "1:3", and an empty list gives empty text.
            For rGN = 0 To refGroupListCnt - 2
                refGroupNoListValue.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(rGN).ReferGroupNo & ":")
            Next

            If refGroupListCnt > 0 Then
                refGroupNoListValue.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(refGroupListCnt - 1).ReferGroupNo)
            End If
            ret.Append(refGroupNoListValue.ToString)
            ' The tab is appended even when the list is empty, so the record always keeps its full
            ' column count.
            ret.Append(Constants.vbTab)

            'リストに対応してない為、暫定対応
            Dim refGroupEnableListValue As StringBuilder
            refGroupEnableListValue = New StringBuilder
            Dim rE As Integer
            ' The enable values follow the group numbers in the same order and use the same colon
            ' separator.
            For rE = 0 To refGroupListCnt - 2
                refGroupEnableListValue.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(rE).Enable & ":")
            Next

            If refGroupListCnt > 0 Then
                refGroupEnableListValue.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(refGroupListCnt - 1).Enable)
            End If
            ret.Append(refGroupEnableListValue.ToString)
            ret.Append(Constants.vbTab)

            'USB へのスキャン
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb)

            Return ret.ToString
        End Function

        ''' <summary>
        ''' インポート(Simple)パッケージデータのレコードを文字列を返します。
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord() As String
            Dim ret As New StringBuilder
            Dim AuthDataSize As Integer = 0

            ' The size is the byte count of the hex text. For example, 16 hex characters give 8.
            ' Because "/" divides as Double and Convert.ToInt32 rounds half to even, 7 characters
            ' give 3.5, which rounds to 4. Nothing gives 0.
            If UserAuthData.AuthData IsNot Nothing Then
                AuthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
            End If
            ret.Append(UserAuthData.AuthNo & Constants.vbTab)
            ret.Append(UserAuthData.DeviceAuthMethod & Constants.vbTab)
            ret.Append(UserAuthData.CardType & Constants.vbTab)
            ret.Append(AuthDataSize & Constants.vbTab)
            ' The AuthData column is written after conversion by
            ' CDataUtility.ConvertHexDataToMimeData, not as the stored hex text, while the size
            ' column counts the stored hex.
            ret.Append(CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData))

            Return ret.ToString
        End Function

        ''' <summary>
        ''' 指定された認証方式のAuthDataをユーザーが持っているかを返します
        ''' </summary>
        ''' <param name="deviceAuthType">検査対象の認証方式</param>
        ''' <returns>True=持っている</returns>
        ''' <remarks>
        ''' ユーザーが指定された認証方式のAuthDataを持っていれば
        ''' データ長が正しいことだけを確認して、これをTrueとして返す
        ''' </remarks>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            ' A missing data object, missing or empty data, or the None type all mean the user has
            ' no data of that type.
            If Me.UserAuthData Is Nothing Then Return False
            If Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0 Then Return False
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then Return False

            ' hexLen is the byte count implied by the hex text. An odd length is forced to -1, so
            ' it matches no expected length and every listed type returns False.
            Dim hexLen As Integer = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            If Me.UserAuthData.AuthData.Length Mod 2 <> 0 Then hexLen = -1

            ' For example, Felica with 16 hex characters gives hexLen 8 and returns True. Types
            ' not listed in this Select skip the length check and reach True.
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    '### 2010/03/31 Add Start. #######################################
                    'Au102に対応
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        If hexLen <> 376 Then Return False
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        If hexLen <> 536 Then Return False
                    Else
                        If hexLen <> 376 Then Return False
                    End If
                    '### 2010/03/31 Add End. #######################################
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If hexLen <> 8 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If hexLen <> 4 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If hexLen <> 16 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If hexLen <> 16 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If hexLen <> 16 Then Return False
                ' Ssfc, FcfGeneral and FcfCampus all expect 272 bytes.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If hexLen <> 272 Then Return False
                    'FCF認証
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If hexLen <> 272 Then Return False
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If hexLen <> 272 Then Return False
            End Select

            Return True
        End Function

    End Class

    ''' <summary>
    ''' This is a typed wrapper over CollectionBase. Elements are stored as Object and cast back on
    ''' read, and ICopyPastable is implemented through Copy and Count.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV401.Device.UserAuth")> _
          Public Class CUserInfoCollection

        Inherits CollectionBase
        Implements ICopyPastable

        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CUserInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each element is copied with CUserInfo.Copy, so the new collection shares no records with
        ''' this one.
        ''' </summary>
        Public Function Copy() As CUserInfoCollection

            Dim retObj As New CUserInfoCollection
            Dim i As Integer
            For i = 0 To Count - 1
                retObj.Add(Item(i).Copy())
            Next
            Return retObj
        End Function

        ''' <summary>
        ''' Checks if values of the data object equals with this object's.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean

            ' The comparison is order-sensitive and uses CUserInfo.Equals for each pair, so
            ' records that differ only in EditFlag still match.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ' このプロパティを別名にしてコレクション要素のうちキーに対して一意であるものを取得する
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' This is a linear scan that returns the first match. Entries whose AuthNo is not
                ' numeric are skipped, and numeric text such as "007" matches 7. If nothing
                ' matches, the result is Nothing.
                For i As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) = True AndAlso Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 登録数を返します
        ''' </summary>
        ''' <returns>登録数</returns>
        Public Function GetEntryCount() As Integer

            ' Only records flagged Registered are counted. Modified, Appended and Deleted records
            ' are not, unlike IsEntry.
            Dim count As Integer = 0

            For i As Integer = 0 To Me.Count - 1

                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    count += 1
                End If

            Next i

            Return count

        End Function

        ''' <summary>
        ''' 項目エラーがあるかを返します。
        ''' </summary>
        ''' <returns>True=エラーあり</returns>
        Public Function IsError() As Boolean
            ' Returns True as soon as any record's flag is OnError or OnErrorDuplicate.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集されているかを返します。
        ''' </summary>
        ''' <returns>True=編集されている</returns>
        Public Function IsEdited() As Boolean
            ' Returns True as soon as any record is Modified, Appended or Deleted.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 指定されたリスト番号の項目に対して、パラメータで渡されたカード認証情報
        ''' の膨張型が重複していない場合にTrueを返します。
        ''' </summary>
        ''' <param name="listIdx">指定ユーザーのリスト番号</param>
        ''' <param name="CardAuthID">カード認証情報</param>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' True means CardAuthID is unique. The record at listIdx and any Deleted record are
            ' skipped, and False is returned at the first other record whose AuthData equals the
            ' given text. An index outside the list, such as -1, skips nothing, so the value is
            ' checked against every live record.
            For i As Integer = 0 To Me.Count - 1
                If i = listIdx Then
                Else
                    If Me.Item(i).IsDeleted = True Then
                    Else
                        If Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' A fixed key identifying this data-object version for copy and paste.
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV401"
        End Function

        ''' <summary>
        ''' Clone returns a deep copy made by Copy.
        ''' </summary>
        Public Overloads Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            Return Me.Copy
        End Function

        Public Overloads Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only the type is recorded. No member values are added to the serialization info.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' Count プロパティを返す
        ''' </summary>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Reports the element count inherited from CollectionBase.
            Return Me.Count()
        End Function

    End Class

End Namespace
