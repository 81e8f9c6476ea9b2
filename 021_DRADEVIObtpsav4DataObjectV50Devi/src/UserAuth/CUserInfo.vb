' Models one authenticated user of the device: its settings, counters and authentication data, an
' edit-state flag, and a counter-clear flag kept as text for XML. Copy and Equals pass the same
' three child objects through their own Copy and Equals, and the IsEntry, IsEdited, IsError,
' IsExist and IsDeleted predicates classify the edit flag. A shared constructor fills two ordered
' lists of column names once. GetPackageHeader and GetAuthDataPackageHeader join those names into
' tab-separated header lines, and the two record methods write value rows in the same column
' order, so a change on one side must be mirrored on the other. HasAuthData checks the stored hex
' authentication data against the byte size each device type requires.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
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
        ''' Defaults to NotRegistered; the Is* predicates below read this field, and SetDefault puts
        ''' it back to NotRegistered.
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
        ''' Kept as text so it serializes as an XML string. CStr(False) gives "False", and
        ''' IsExecuteCounterClear converts to and from Boolean over this same field.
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
            Dim objInfo As New CUserInfo()
            With objInfo
                ' Each child object is copied through its own Copy rather than assigned, so the
                ' new instance does not hold this instance's child references.
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' IsDisplayValue is not serialized, so copying it here is the only way the display
                ' state carries over to the duplicate.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>同じ内容かを確認する</summary>
        ''' <remarks>機能的に同じ内容かを比較する</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' objInfo must not be Nothing, and neither may any child object on either side,
            ' because each is dereferenced without a check. IsDisplayValue is also left out of the
            ' comparison.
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
            Return True
        End Function

#End Region

#Region "メソッド"
        ''' <summary>
        ''' Resets the settings and the counter through their own SetDefault, then resets the flags
        ''' and the display state. UserAuthData is not touched, so stored authentication data
        ''' survives a reset.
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
        ''' True for Modified, Appended, Deleted and Registered; NotRegistered and the two error
        ''' states give False.
        ''' </summary>
        Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
            End Select
            Return False
        End Function
        ''' <summary>
        ''' Same as IsEntry but without Registered, so an entry counts as edited only while it
        ''' carries a pending change.
        ''' </summary>
        Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function
        ''' <summary>
        ''' True only for OnError and OnErrorDuplicate.
        ''' </summary>
        Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function
        Function IsExist() As Boolean
            ' An entry exists when it is registered, pending or in error; with the NotRegistered
            ' default both tests fail and the result is False. Or evaluates both calls, and
            ' neither call has side effects.
            Return (Me.IsEntry Or Me.IsError)
        End Function
        ''' <summary>
        ''' Deleted entries still count for IsEntry and IsEdited, so callers that must skip removed
        ''' users have to test this separately.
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
        ''' Defaults to True, so an instance built by deserialization, which never sees this
        ''' XmlIgnore'd value, starts out displayed.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        <XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, so ExecuteCounterClear must hold text that CBool
                ' accepts, such as "True" or "False"; otherwise this getter throws
                ' InvalidCastException.
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = CStr(value)
            End Set
        End Property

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
        ''' Shared, ordered column names for the user record. The position of each name must match
        ''' the position of the value that GetPackageDataRecord writes.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' Shared, ordered column names for the authentication-data record, matched by position
        ''' with the values in GetAuthDataPackageDataRecord.
        ''' </summary>
        Private Shared m_AuthPackageDataName As New StringCollection

        ''' <summary>
        ''' Runs once, before any shared member is first used, so both name lists are filled before
        ''' either header is built.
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
            ' Stops one short of the end, so every name except the last gets a trailing tab. The
            ' first three names, for example, come out as AuthNo, tab, UserType, tab, Address.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & ControlChars.Tab)
            Next
            ' The shared constructor fills the list and nothing shown removes names, so index
            ' Count - 1 is valid here.
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        Public Shared Function GetAuthDataPackageHeader() As String
            Dim sb As New StringBuilder()
            ' Joins the six names from UserNo to BiometricAuthDeviceType in the same way as
            ' GetPackageHeader.
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                sb.Append(m_AuthPackageDataName(i) & ControlChars.Tab)
            Next
            sb.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>パッケージデータの定義に基づいてデータを変換します</summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Every value below is followed by a tab except the final ChangePassFlg value. The row
            ' therefore has the same 41 columns as GetPackageHeader, in the same order, and the &
            ' operator turns each value into text.
            Dim obj As CUserInfo = Me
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
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnablePrint & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnablePrintSend & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableScan & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableCopy & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableFaxSend & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableBox & ControlChars.Tab)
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


            ' Reference groups are packed into two fields, the group numbers and the enable flags,
            ' each joined by colons in list order so that the nth item of one pairs with the nth
            ' of the other. Two groups numbered 1 and 3 with flags True and False give 1:3 and
            ' True:False. An empty list leaves both fields empty but keeps their tabs.
            Dim lcount As Integer = obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            Dim valueNo As New Text.StringBuilder
            Dim i As Integer
            For i = 0 To lcount - 2
                valueNo.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            ' The last item is appended without a colon, and this guard avoids using index -1 when
            ' the list is empty.
            If lcount > 0 Then
                valueNo.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(lcount - 1).ReferGroupNo)
            End If
            sb.Append(valueNo.ToString & ControlChars.Tab)

            Dim valueEnable As New Text.StringBuilder
            For i = 0 To lcount - 2
                valueEnable.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If lcount > 0 Then
                valueEnable.Append(obj.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(lcount - 1).Enable)
            End If
            sb.Append(valueEnable.ToString & ControlChars.Tab)

            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableScanToUsb & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableAddressManualInput & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.IconID & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableWebBrowser & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableAuthDevice & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableMobilePrint & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.FunctionLimit.EnableUsbRead & ControlChars.Tab)
            sb.Append(obj.AuthUserSetting.AccountStop & ControlChars.Tab)
            ' IsAppend fills the CreateConditionAuto column, so the caller decides that value for
            ' each record.
            sb.Append(IsAppend.ToString() & ControlChars.Tab)
            ' The ChangePassFlg column is True whenever Password is not Nothing. This value ends
            ' the row, with no trailing tab.
            If obj.AuthUserSetting.Password Is Nothing Then
                sb.Append(Boolean.FalseString)
            Else
                sb.Append(Boolean.TrueString)
            End If

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Builds the row that matches GetAuthDataPackageHeader; UserAuthData.AuthNo fills the
        ''' UserNo column.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord() As String
            Dim sb As New StringBuilder()
            'デフォルトデータのサイズを求める
            Dim strDataSize As Integer = 0
            ' AuthData holds hex text with two characters per byte, so the size is half its
            ' length: 16 characters give 8. The division yields a Double and CInt rounds halves to
            ' even, so a length of 5 gives 2. Missing data gives a size of 0.
            If UserAuthData.AuthData IsNot Nothing Then
                strDataSize = CInt(UserAuthData.AuthData.Length / 2)
            End If
            sb.Append(UserAuthData.AuthNo & ControlChars.Tab)
            sb.Append(UserAuthData.DeviceAuthMethod & ControlChars.Tab)
            sb.Append(UserAuthData.CardType & ControlChars.Tab)
            'UserAuthDataの変換

            sb.Append(strDataSize & ControlChars.Tab)
            ' The hex text goes through ConvertHexDataToMimeData from the imported utility before
            ' it is written to the AuthData column.
            sb.Append(ConvertHexDataToMimeData(UserAuthData.AuthData) & ControlChars.Tab)
            sb.Append(UserAuthData.BiometricAuthDeviceType)
            Return sb.ToString
        End Function
#End Region

        ''' <summary>認証データ登録可能判定</summary>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            'データのサイズを求める
            If UserAuthData Is Nothing Then
                ' Returns False for a missing data object, missing or empty data, or the None type
                ' before any size is worked out, so the division below runs only on non-empty
                ' data.
                Return False
            ElseIf UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0 Then
                Return False
            ElseIf deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If
            ' Byte count from the hex length, as in GetAuthDataPackageDataRecord. A Felica card
            ' passes only with 16 hex characters, which give 8 bytes.
            Dim dataSize As Integer = CInt(UserAuthData.AuthData.Length / 2)

            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    ' When no biometric device type is recorded, the sBioType argument is written
                    ' into UserAuthData, so this check also changes the object it is asked about.
                    If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                        UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                    ' Au102 needs 536 bytes; Au101 and any other type, including an empty one,
                    ' need 376.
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
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If dataSize <> 8 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If dataSize <> 4 Then
                        Return False
                    End If
                ' Hid, HidIClass, MifarePid and LegicPid each require exactly 16 bytes, which is
                ' 32 hex characters.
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
                ' Ssfc, FcfGeneral and FcfCampus each require exactly 272 bytes.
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
            ' A type not listed in the Select Case passes with any non-empty data.
            Return True
        End Function

    End Class
#End Region
End Namespace
