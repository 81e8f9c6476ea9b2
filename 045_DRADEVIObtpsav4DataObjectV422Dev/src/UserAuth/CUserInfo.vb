' Holds one device user's authentication settings, counters and card or biometric data as
' XML-serializable objects, together with typed collections and small Active Directory parameter
' objects. CUserInfo combines three sub-objects with an edit-state flag. Its Copy and Equals walk
' those parts, and CUserInfoCollection and CActiveDirectoryDomainInfoList apply the same Copy and
' position-by-position Equals to each element. CUserInfo also flattens itself into tab-separated
' package records, whose column order must match the headers built from two shared name lists
' filled once in its shared constructor. HasAuthData checks the length of the stored
' authentication data against the exact size each authentication device type expects.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Text

Namespace UserAuth

#Region "CUserInfo(DeviceInf.UserAuth)"

    ''' <summary>
    ''' ユーザパラメータクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo

#Region "プロパティ"
        ''' <summary>認証ユーザー設定</summary>
        ''' <remarks></remarks>
        Private myAuthUserSetting As CAuthUserSetting = New CAuthUserSetting()
        ''' <summary>
        ''' Supplies most columns of GetPackageDataRecord. The setter accepts Nothing without a
        ''' check, yet Copy, Equals, SetDefault and GetPackageDataRecord all dereference this
        ''' object.
        ''' </summary>
        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return Me.myAuthUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                Me.myAuthUserSetting = value
            End Set
        End Property

        ''' <summary>認証カウンタ</summary>
        ''' <remarks></remarks>
        Private myAuthCounter As CAuthCounter = New CAuthCounter()
        ''' <summary>
        ''' Copied, compared and reset with the other parts, but written to neither package record.
        ''' </summary>
        Public Property AuthCounter() As CAuthCounter
            Get
                Return Me.myAuthCounter
            End Get
            Set(ByVal value As CAuthCounter)
                Me.myAuthCounter = value
            End Set
        End Property

        ''' <summary>認証データ情報</summary>
        ''' <remarks></remarks>
        Private myUserAuthData As CUserAuthData = New CUserAuthData()
        ''' <summary>
        ''' Source of the authentication-data record and of HasAuthData. HasAuthData checks it for
        ''' Nothing, while Copy, Equals and GetAuthDataPackageDataRecord use it directly.
        ''' </summary>
        Public Property UserAuthData() As CUserAuthData
            Get
                Return Me.myUserAuthData
            End Get
            Set(ByVal value As CUserAuthData)
                Me.myUserAuthData = value
            End Set
        End Property

        ''' <summary>コレクション配下データ変更フラグ</summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Starts as NotRegistered, which IsEntry, IsEdited, IsError and IsDeleted all answer False
        ''' for. Those predicates, and the collection's counters built on them, read only this
        ''' value.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>InsertOption,DeleteOptionで使用する</summary>
        ''' <remarks></remarks>
        Private myExecuteCounterClear As String = CStr(False)
        ''' <summary>
        ''' Kept as text so it serializes as the string form of a Boolean. The default CStr(False)
        ''' is the text False, and IsExecuteCounterClear converts between this text and a Boolean.
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                Me.myExecuteCounterClear = value
            End Set
        End Property

#End Region

#Region "インスタンス化"
        ''' <summary>オブジェクト構築<summary>
        ''' <remarks>メンバーの初期化を行ないます。</remarks>
        Sub New()
        End Sub
#End Region

#Region "コピー／比較"
        ''' <summary>インスタンスをコピーする</summary>
        ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
        Public Function Copy() As CUserInfo
            ' Each sub-object is taken from its own Copy method rather than assigned by reference,
            ' while flags and strings are assigned directly.
            Dim objInfo As New CUserInfo()
            With objInfo
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' Carried over even though Equals ignores it, so a copy keeps the display state.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>同じ内容かを確認する</summary>
        ''' <remarks>機能的に同じ内容かを比較する</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' objInfo must not be Nothing, because there is no null check and its members are read
            ' directly. The checks stop at the first part that differs.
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
                'EditFlagの比較を行うと仮登録時に常にFalseとなるため比較しない
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            ' IsDisplayValue is not compared either, so two users that differ only in edit flag or
            ' display state count as equal.
            Return True
        End Function

#End Region

#Region "メソッド"
        ''' <summary>
        ''' Resets the setting and counter parts through their own SetDefault, the edit flag to
        ''' NotRegistered, counter clearing to False and display to True. UserAuthData is left as it
        ''' is.
        ''' </summary>
        Public Sub SetDefault()
            ' 認証ユーザー設定の各項目に初期値を設定
            Me.myAuthUserSetting.SetDefault()

            ' 認証カウンタの各項目に初期値を設定
            Me.myAuthCounter.SetDefault()

            ' EditFlagの設定
            Me.myEditFlag = EEditFlag.NotRegistered

            ' ExecuteCounterClearの設定
            Me.myExecuteCounterClear = CStr(False)

            Me.myIsDisplay = True
        End Sub
        ''' <summary>
        ''' Unlike IsEdited, this also accepts Registered, so a stored user with no pending change
        ''' counts as an entry. NotRegistered and both error flags give False.
        ''' </summary>
        Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
            End Select
            Return False
        End Function
        ''' <summary>
        ''' Registered alone means stored with no pending change, so it is excluded here.
        ''' CUserInfoCollection.IsEdited returns True as soon as one element passes this test.
        ''' </summary>
        Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function
        ''' <summary>
        ''' Groups the plain and duplicate error flags. CUserInfoCollection.IsError reports True if
        ''' any element passes this test.
        ''' </summary>
        Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function
        Function IsExist() As Boolean
            ' Or evaluates both predicates. Both only read the same flag, so the result is True
            ' for any state that either IsEntry or IsError accepts, and False only for states they
            ' both reject.
            Return (Me.IsEntry Or Me.IsError)
        End Function
        ''' <summary>
        ''' CUserInfoCollection.IsCardIdDuplicate uses this to leave deleted users out of its
        ''' comparison.
        ''' </summary>
        Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

#End Region

#Region "追加分"
        ''' <summary>
        ''' Defaults to True and is set back to True by SetDefault. IsDisplayValue is XmlIgnore, so
        ''' an instance rebuilt by XmlSerializer always starts with this default.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' Boolean view of ExecuteCounterClear, ignored by XmlSerializer so the value is written
        ''' only once, as text. The getter applies CBool to the stored string, so text that is
        ''' neither a Boolean nor a number makes it throw InvalidCastException.
        ''' </summary>
        <XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Not serialized and not part of Equals, but copied by Copy.
        ''' </summary>
        <XmlIgnore()> Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property
#End Region

#Region "パッケージデータ関連メソッド"
        ''' <summary>
        ''' Column names of the user record, in the same order as the 41 fields that
        ''' GetPackageDataRecord writes. Adding, removing or moving a name needs the matching change
        ''' in that method, or every later column shifts under the wrong header.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' Six column names for the authentication-data record, matching the six fields of
        ''' GetAuthDataPackageDataRecord. The first header is UserNo, while the record writes
        ''' UserAuthData.AuthNo in that column.
        ''' </summary>
        Private Shared m_AuthPackageDataName As New StringCollection

        ''' <summary>
        ''' Runs once before the type is first used, so both lists are filled before either header
        ''' method reads them. Those methods rely on this, because with an empty list their final
        ''' index would be -1.
        ''' </summary>
        Shared Sub New()
            'デフォルト値を作成する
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

            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
        End Sub

        ''' <summary>パッケージデータのヘッダーを取得します</summary>
        Public Shared Function GetPackageHeader() As String
            Dim sb As New StringBuilder()
            ' Writes a tab after every name but the last, then writes the last name on its own, so
            ' there is no trailing tab. For example, names A, B and C give A, tab, B, tab, C.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & ControlChars.Tab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        Public Shared Function GetAuthDataPackageHeader() As String
            ' Same join as GetPackageHeader over the authentication names, so six names give five
            ' tabs.
            Dim sb As New StringBuilder()
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                sb.Append(m_AuthPackageDataName(i) & ControlChars.Tab)
            Next
            sb.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>パッケージデータの定義に基づいてデータを変換します</summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Alias of Me; every field below is read through it.
            Dim obj As CUserInfo = Me
            ' Each value is followed by a tab and turned into text by &, so numbers and Booleans
            ' become their string forms and a Nothing string becomes an empty field.
            Dim sb As New StringBuilder()
            'UserInfoのデータを作成する
            sb.Append(obj.AuthUserSetting.AuthNo & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.UserType & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.Address & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.UserName & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.Password & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ServerName & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.TrackID & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.TrackName & ControlChars.Tab)
            ' Columns 9 to 14 come from FunctionLimit. Its remaining flags are written later,
            ' after the refer-group columns, to follow the header order.
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnablePrint & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnablePrintSend & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableScan & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableCopy & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableFaxSend & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableBox & ControlChars.Tab)
            ' Columns 15 to 25 hold each limit's on flag followed by its values, in the same order
            ' as the header names.
            sb.Append(obj.AuthUserSetting.BoxNumberLimit.LimitOn & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.BoxNumberLimit.Limit & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.TotalPrint.LimitOn & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.TotalPrint.Limit & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.BwPrint.LimitOn & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.BwPrint.Print & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.BwPrint.Limit & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ColorPrint.LimitOn & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ColorPrint.Print & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ColorPrint.Limit & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ColorSend.Send & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & ControlChars.Tab)


            ' The refer-group list becomes two columns, group numbers and enable flags, each
            ' joined with colons in list order. For example, groups 1 and 3 with flags True and
            ' False give 1:3 and True:False. An empty list gives two empty columns, because the
            ' last-element appends are skipped when lcount is 0.
            Dim lcount As Integer = obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            Dim valueNo As New Text.StringBuilder
            Dim i As Integer
            ' Loops only to lcount - 2 so the last element is written after the loop without a
            ' trailing colon. With one element the loop does not run and only that element is
            ' written.
            For i = 0 To lcount - 2
                valueNo.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            If lcount > 0 Then
                valueNo.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(lcount - 1).ReferGroupNo)
            End If
            sb.Append(valueNo.ToString & ControlChars.Tab)

            Dim valueEnable As New Text.StringBuilder
            ' Reuses lcount and the same loop shape, so the enable column lines up element by
            ' element with the number column.
            For i = 0 To lcount - 2
                valueEnable.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If lcount > 0 Then
                valueEnable.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(lcount - 1).Enable)
            End If
            sb.Append(valueEnable.ToString & ControlChars.Tab)

            ' Columns 31 to 39 continue the header order: the later FunctionLimit flags, IconID,
            ' and finally AccountStop.
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableScanToUsb & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableAddressManualInput & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.IconID & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableWebBrowser & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableAuthDevice & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableMobilePrint & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableUsbRead & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.AccountStop & ControlChars.Tab)
            ' Column 40, under the CreateConditionAuto header, comes from the caller's IsAppend
            ' argument rather than from the object, written as True or False.
            sb.Append(IsAppend.ToString() & ControlChars.Tab)
            ' Column 41, under ChangePassFlg, is False only when Password is Nothing. Any other
            ' Password gives True.
            If obj.AuthUserSetting.Password Is Nothing Then
                sb.Append(Boolean.FalseString)
            Else
                sb.Append(Boolean.TrueString)
            End If

            ' The last column has no trailing tab, matching GetPackageHeader.
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Writes the six authentication-data columns. UserAuthData itself must not be Nothing,
        ''' since only its AuthData is checked.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord() As String
            Dim sb As New StringBuilder()
            'デフォルトデータのサイズを求める
            Dim strDataSize As Integer = 0
            If UserAuthData.AuthData IsNot Nothing Then
                ' Size is the character count divided by two, and CInt rounds ties to the even
                ' integer. For example, 16 characters give 8, 5 give 2 and 7 give 4. A Nothing
                ' AuthData leaves the size at 0.
                strDataSize = CInt(UserAuthData.AuthData.Length / 2)
            End If
            sb.Append(UserAuthData.AuthNo & ControlChars.Tab)
            sb.Append(UserAuthData.DeviceAuthMethod & ControlChars.Tab)
            sb.Append(UserAuthData.CardType & ControlChars.Tab)
            'UserAuthDataの変換

            sb.Append(strDataSize & ControlChars.Tab)
            ' AuthData is written after passing through ConvertHexDataToMimeData from
            ' CDataUtility, not as stored.
            sb.Append(ConvertHexDataToMimeData(UserAuthData.AuthData) & ControlChars.Tab)
            ' The last column has no trailing tab, matching GetAuthDataPackageHeader.
            sb.Append(UserAuthData.BiometricAuthDeviceType)
            Return sb.ToString
        End Function
#End Region

        ''' <summary>認証データ登録可能判定</summary>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            'データのサイズを求める
            If UserAuthData Is Nothing Then
                ' Missing data, empty data or the None type give False before any size check.
                Return False
            ElseIf UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0 Then
                Return False
            ElseIf deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If
            ' Same halving and rounding as GetAuthDataPackageDataRecord. For example, a
            ' 752-character string gives 376.
            Dim dataSize As Integer = CInt(UserAuthData.AuthData.Length / 2)

            ' Each listed type requires one exact size. A type not listed here passes with any
            ' non-empty data, because control falls through to the final True.
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' Side effect: a Nothing or empty device type on the stored data is
                    ' overwritten with sBioType, so the value stays on the object after the call.
                    ' With the default empty sBioType it stays empty.
                    If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                        UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    ' Au101, and any other or empty device type, expect 376, while Au102 expects
                    ' 536. The string comparisons are case-sensitive under the default binary
                    ' compare.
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
                ' Felica expects 8, which is 16 characters of AuthData.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If dataSize <> 8 Then
                        Return False
                    End If
                ' Mifare expects 4, which is 8 characters.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If dataSize <> 4 Then
                        Return False
                    End If
                ' Hid, HidIClass, MifarePid and LegicPid each expect 16, which is 32 characters.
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
                ' Ssfc, FcfGeneral and FcfCampus each expect 272, which is 544 characters.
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

#End Region

    Namespace Parameter

#Region "CActiveDirectoryDomainInfo(DeviceInf.UserAuth)"

        ''' <summary>
        ''' Active Directory　ドメイン情報パラメータクラス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="ActiveDirectoryDomainInfo")> _
        Public Class CActiveDirectoryDomainInfo

#Region "プロパティ"

            ''' <summary>インデックス番号</summary>
            ''' <remarks></remarks>
            Private myIndex As String = "1"
            ''' <summary>
            ''' Kept as text with the default 1. Equals compares it as a string, so 1 and 01 are
            ''' different.
            ''' </summary>
            Public Property Index() As String
                Get
                    Return Me.myIndex
                End Get
                Set(ByVal value As String)
                    Me.myIndex = value
                End Set
            End Property

            ''' <summary>登録フラグ</summary>
            ''' <remarks></remarks>
            Private myEntry As String = CStr(False)
            ''' <summary>
            ''' Defaults to the text False, stored in the same string form as
            ''' CUserInfo.ExecuteCounterClear.
            ''' </summary>
            Public Property Entry() As String
                Get
                    Return Me.myEntry
                End Get
                Set(ByVal value As String)
                    Me.myEntry = value
                End Set
            End Property

            ''' <summary>Active Directoryドメイン</summary>
            ''' <remarks></remarks>
            Private myActiveDirectoryDomain As String = ""
            Public Property ActiveDirectoryDomain() As String
                Get
                    Return Me.myActiveDirectoryDomain
                End Get
                Set(ByVal value As String)
                    Me.myActiveDirectoryDomain = value
                End Set
            End Property

#End Region

#Region "インスタンス化"
            ''' <summary>オブジェクト構築<summary>
            ''' <remarks>メンバーの初期化を行ないます。</remarks>
            Sub New()
            End Sub
#End Region

#Region "コピー／比較"
            ''' <summary>インスタンスをコピーする</summary>
            ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
            Public Function Copy() As CActiveDirectoryDomainInfo
                ' Copies all three strings into a new instance.
                Dim objInfo As New CActiveDirectoryDomainInfo

                With objInfo
                    .Index = Me.Index
                    .Entry = Me.Entry
                    .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                End With

                ' Assigning to the function name, spelled copy here, sets the return value because
                ' VB names are case-insensitive.
                copy = objInfo
            End Function

            ''' <summary>同じ内容かを確認する</summary>
            ''' <remarks>機能的に同じ内容かを比較する</remarks>
            Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean
                ' objInfo must not be Nothing. String.Equals is ordinal and case-sensitive, so
                ' domains that differ only in letter case are unequal.
                With objInfo
                    If Not Me.Index.Equals(.Index) Then
                        Return False
                    End If
                    If Not Me.Entry.Equals(.Entry) Then
                        Return False
                    End If
                    If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                        Return False
                    End If
                End With
                Return True
            End Function

#End Region

        End Class

#End Region

#Region "CActiveDirectoryDomainInfoList(DeviceInf.UserAuth)"

        ''' <summary>
        ''' Active Directory　ドメイン情報コレクション
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
        Public Class CActiveDirectoryDomainInfoList
            Inherits CollectionBase

            ''' <summary>オブジェクト構築<summary>
            ''' <remarks>メンバーの初期化を行ないます。</remarks>
            Sub New()
            End Sub

            ''' <summary>アイテム取得</summary>
            Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
                Get
                    ' Casts the untyped element of CollectionBase's inner list back to the element
                    ' type. An index outside the list throws ArgumentOutOfRangeException.
                    Return CType(List(index), CActiveDirectoryDomainInfo)
                End Get
                Set(ByVal value As CActiveDirectoryDomainInfo)
                    List(index) = value
                End Set
            End Property

            ''' <summary>項目追加 Public Function Add(ByVal value As T) As Integer</summary>
            Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
                ' Returns the position at which the element was placed.
                Add = List.Add(value)
            End Function

            ''' <summary>項目検索 Public Function IndexOf(ByVal value As T) As Integer</summary>
            Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
                ' IndexOf, Remove and Contains go through Object.Equals, not the typed Equals
                ' overload. They therefore find only the same instance, not an equal copy.
                Return List.IndexOf(value)
            End Function

            ''' <summary>項目挿入 Public Sub Insert(ByVal index As Integer, ByVal value As T)</summary>
            Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
                List.Insert(index, value)
            End Sub

            ''' <summary>項目削除 Public Sub Remove(ByVal value As T)</summary>
            Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
                List.Remove(value)
            End Sub

            ''' <summary>項目存在確認 Public Function Contains(ByVal value As T) As Boolean</summary>
            Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
                Contains = List.Contains(value)
            End Function

            ''' <summary>インスタンスをコピーする</summary>
            ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
            Public Function Copy() As CActiveDirectoryDomainInfoList
                ' Copies element by element through each element's Copy, keeping the order.
                Dim objInfoList As New CActiveDirectoryDomainInfoList

                For i As Integer = 0 To Me.Count - 1
                    objInfoList.Add(Me.Item(i).Copy())
                Next

                Copy = objInfoList
            End Function

            ''' <summary>同じ内容かを確認する</summary>
            ''' <remarks>機能的に同じ内容かを比較する</remarks>
            Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
                ' Nothing, a different count or any mismatch at the same position gives False, so
                ' the same elements in another order are unequal.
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

        End Class

#End Region

#Region "CActiveDirectoryInfo(DeviceInf.UserAuth)"

        ''' <summary>
        ''' Active Directoryパラメータクラス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="ActiveDirectoryInfo")> _
        Public Class CActiveDirectoryInfo

#Region "プロパティ"

            ''' <summary>Active Directoryドメイン</summary>
            ''' <remarks></remarks>
            Private myActiveDirectoryDomain As String = ""
            Public Property ActiveDirectoryDomain() As String
                Get
                    Return Me.myActiveDirectoryDomain
                End Get
                Set(ByVal value As String)
                    Me.myActiveDirectoryDomain = value
                End Set
            End Property

#End Region

#Region "インスタンス化"
            ''' <summary>オブジェクト構築<summary>
            ''' <remarks>メンバーの初期化を行ないます。</remarks>
            Sub New()
            End Sub
#End Region

#Region "コピー／比較"
            ''' <summary>インスタンスをコピーする</summary>
            ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
            Public Function Copy() As CActiveDirectoryInfo
                ' Copies the single domain string into a new instance.
                Dim objInfo As New CActiveDirectoryInfo

                With objInfo
                    .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                End With

                copy = objInfo
            End Function

            ''' <summary>同じ内容かを確認する</summary>
            ''' <remarks>機能的に同じ内容かを比較する</remarks>
            Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
                ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive.
                With objInfo
                    If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                        Return False
                    End If
                End With
                Return True
            End Function

#End Region

        End Class

#End Region

#Region "CActiveDirectoryTicket(DeviceInf.UserAuth)"

        ''' <summary>
        ''' Active Directoryチケットパラメータクラス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="ActiveDirectoryTicket")> _
        Public Class CActiveDirectoryTicket

#Region "プロパティ"

            ''' <summary>再利用可能時間</summary>
            ''' <remarks></remarks>
            Private myReusableTime As String = ""
            ''' <summary>
            ''' Kept as text with an empty default, and nothing here parses it.
            ''' </summary>
            Public Property ReusableTime() As String
                Get
                    Return Me.myReusableTime
                End Get
                Set(ByVal value As String)
                    Me.myReusableTime = value
                End Set
            End Property

#End Region

#Region "インスタンス化"
            ''' <summary>オブジェクト構築<summary>
            ''' <remarks>メンバーの初期化を行ないます。</remarks>
            Sub New()
            End Sub
#End Region

#Region "コピー／比較"
            ''' <summary>インスタンスをコピーする</summary>
            ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
            Public Function Copy() As CActiveDirectoryTicket
                ' Copies the single string into a new instance.
                Dim objInfo As New CActiveDirectoryTicket

                With objInfo
                    .ReusableTime = Me.ReusableTime
                End With

                copy = objInfo
            End Function

            ''' <summary>同じ内容かを確認する</summary>
            ''' <remarks>機能的に同じ内容かを比較する</remarks>
            Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean
                ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive.
                With objInfo
                    If Not Me.ReusableTime.Equals(.ReusableTime) Then
                        Return False
                    End If
                End With
                Return True
            End Function

#End Region

        End Class

#End Region

    End Namespace

#Region "CUserInfoCollection(DeviceInf.UserAuth)"

    ''' <summary>
    ''' ユーザ情報コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV422.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

#Region "インスタンス化"
        ''' <summary>オブジェクト構築<summary>
        ''' <remarks>メンバーの初期化を行ないます。</remarks>
        Sub New()
        End Sub
#End Region

#Region "インデクサー＆メソッド"

        ''' <summary>アイテム取得</summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' Casts the untyped element back to CUserInfo. An index outside the list throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>項目追加 Public Function Add(ByVal value As T) As Integer</summary>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the position at which the user was placed.
            Return (List.Add(value))
        End Function

        ''' <summary>項目検索 Public Function IndexOf(ByVal value As T) As Integer</summary>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            ' IndexOf, Remove and Contains match by Object.Equals, meaning the same instance, not
            ' by CUserInfo.Equals.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>項目挿入 Public Sub Insert(ByVal index As Integer, ByVal value As T)</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>項目削除 Public Sub Remove(ByVal value As T)</summary>
        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        ''' <summary>項目存在確認 Public Function Contains(ByVal value As T) As Boolean</summary>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>インスタンスをコピーする</summary>
        ''' <remarks>インスタンスをコピーし、新しいインスタンスを作成します。</remarks>
        Public Function Copy() As CUserInfoCollection
            ' Element-by-element copy through CUserInfo.Copy, keeping the order. Clone returns
            ' this result.
            Dim objInfoCollection As New CUserInfoCollection

            For i As Integer = 0 To Me.Count - 1
                objInfoCollection.Add(Me.Item(i).Copy())
            Next

            Copy = objInfoCollection
        End Function

        ''' <summary>同じ内容かを確認する</summary>
        ''' <remarks>機能的に同じ内容かを比較する</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Compares position by position through CUserInfo.Equals, so EditFlag and display
            ' state do not affect the result.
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

        ''' <summary>認証キーのAuthNoに一致するUserInfoを取得する</summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Linear scan that returns the first user whose AuthNo text is numeric and
                ' converts to the given number; for example, 007 matches 7. Users with a
                ' non-numeric AuthNo are skipped, and Nothing is returned when no user matches.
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
        ''' Counts only Registered users, so Modified, Appended and Deleted users are left out here
        ''' even though IsEntry accepts them.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        Public Function IsError() As Boolean
            ' Stops at the first user whose own IsError is True.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            ' Stops at the first user with a pending change.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' Compares CardAuthID with the AuthData of every non-deleted user except the one at
            ' listIdx. It returns False as soon as one matches and True when none do. A listIdx
            ' outside the list excludes no user.
            For i As Integer = 0 To Me.Count - 1
                If i <> listIdx AndAlso Not Me.Item(i).IsDeleted AndAlso Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

#Region "Implements ICopyPastable Members"

        ''' <summary>
        ''' Fixed key naming this data-object version for ICopyPastable.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV422"
        End Function

        Public Function Clone() As Object Implements ICopyPastable.Clone
            ' The clone is the element-by-element copy made by Copy.
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            ' Records only the type in SerializationInfo and adds no values.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' データ蓄積件数を返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' The stored data count is the number of users in the collection.
            Return Me.Count
        End Function
#End Region

    End Class

#End Region

End Namespace
