' Holds one device user's settings (CAuthUserSetting), upper-limit counters (CAuthCounter) and
' card or biometric authentication data (CUserAuthData), plus an edit-state flag, a counter-clear
' request and a display flag. It also provides a typed collection of such users. The edit flag
' feeds IsEntry, IsEdited, IsError, IsDeleted and IsExist, which the collection counts or scans.
' There are two tab-separated exports: the user-settings record follows the 57 names in
' m_PackageDataName, and the authentication record follows the 7 names in m_AuthPackageDataName.
' The overload taking a device type first pads AuthData through PrepareAuthData, while HasAuthData
' checks the stored size against what each device auth type expects.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports System.Text
Imports System.Collections.Specialized

Namespace UserAuth
    ''' <summary>
    ''' ユーザー情報設定クラス
    ''' </summary>
    ''' <remarks>
    ''' ユーザーID・パスワードなどの情報を持ちます。
    ''' </remarks>
    <XmlType("UserInfo")>
    Public Class CUserInfo
        Inherits Object

#Region "Member variables"
        ''' <summary>
        ''' New creates all three nested objects, so the properties do not start as Nothing. The
        ''' setters store the given reference, and Copy builds fresh objects through each part's
        ''' Copy.
        ''' </summary>
        Private myAuthUserSetting As CAuthUserSetting
        Private myAuthCounter As CAuthCounter
        Private myUserAuthData As CUserAuthData
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Kept as text for XML. New and SetDefault assign the Boolean False, which is stored in
        ''' its string form "False", and IsExecuteCounterClear converts it back.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Its only property, IsDisplayValue, is XmlIgnore, so after XML deserialization this keeps
        ''' the True set in New.
        ''' </summary>
        Private myIsDisplay As Boolean

#End Region

#Region "Public property"

#Region "ユーザー利用制限情報"
        '2012.05.10 Notice
        'Create Set method by Access "Public".
        '------------------------------------

        ''' <summary>
        ''' アカウントトラック　利用制限情報 取得/設定
        ''' 　　[Notice]取得/設定メソッドは「Public」で作られた。
        ''' </summary>
        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get

            Set(ByVal value As CAuthUserSetting)
                myAuthUserSetting = value
            End Set
        End Property

#End Region

#Region "上限カウンター情報"
        ''' <summary>
        ''' 上限カウンター値 取得/設定
        ''' </summary>
        Public Property AuthCounter() As CAuthCounter
            Get
                Return myAuthCounter
            End Get

            Set(ByVal value As CAuthCounter)
                myAuthCounter = value
            End Set
        End Property
#End Region

#Region "ユーザー認証情報"
        ''' <summary>
        ''' Holds the card or biometric data that PrepareAuthData pads and that HasAuthData and
        ''' GetAuthDataPackageDataRecord read. SetDefault does not reset it.
        ''' </summary>
        Public Property UserAuthData() As CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal value As CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

#End Region

#Region "編集状態"

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
#End Region

#Region "上限カウンタークリア"
        ''' <summary>
        ''' The XML-visible form of the counter-clear request; IsExecuteCounterClear reads and
        ''' writes the same field as a Boolean.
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

#End Region

#Region "Default value"
        ''' <summary>
        ''' Builds each nested object fresh and sets NotRegistered. That state is in none of the Is*
        ''' case lists, so a new user counts as neither entry, edited, error nor deleted.
        ''' </summary>
        Public Sub New()
            myIsDisplay = True
            myAuthUserSetting = New CAuthUserSetting
            myAuthCounter = New CAuthCounter
            myUserAuthData = New CUserAuthData

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
        End Sub
#End Region

#Region "Public function"
        ''' <summary>
        ''' The three nested objects come from their own Copy, so later edits to the copy's
        ''' settings, counters or auth data do not reach this instance. The flags and text are
        ''' carried over as they are.
        ''' </summary>
        Public Function Copy() As CUserInfo
            Dim objInfo As New CUserInfo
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

        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Compares settings, counters, auth data and the counter-clear text; EditFlag and
            ' IsDisplayValue are not compared, so users that differ only in edit state are equal.
            ' dest's members are read without a check, so it must not be Nothing.
            Dim dest As CUserInfo = objInfo
            With Me
                If Not .AuthUserSetting.Equals(dest.AuthUserSetting) Then
                    Return False
                End If
                If Not .AuthCounter.Equals(dest.AuthCounter) Then
                    Return False
                End If

                If Not .UserAuthData.Equals(dest.UserAuthData) Then
                    Return False
                End If

                ' Ordinal, case-sensitive comparison of the stored text.
                If Not .ExecuteCounterClear.Equals(dest.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "デフォルトの設定"
        Public Sub SetDefault()
            ' Resets settings and counters in place and restores the flags, but leaves
            ' UserAuthData as it is, so card or biometric data survives a reset.
            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True

        End Sub
#End Region

#Region "EditFlagをチェック"
        Public Function IsEntry() As Boolean
            ' Registered, EditedRegistered, EditedNotRegistered and NotApplicable count as
            ' entries. IsEdited accepts the first three of these, so a NotApplicable user is an
            ' entry that is never edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Registered, _
                     CEnumDefine.EEditFlag.EditedRegistered, _
                     CEnumDefine.EEditFlag.EditedNotRegistered, _
                     CEnumDefine.EEditFlag.NotApplicable
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            ' Registered counts as edited here. As a result, the users GetEntryCount counts also
            ' make the collection's IsEdited return True.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.EditedRegistered, _
                     CEnumDefine.EEditFlag.EditedNotRegistered, _
                     CEnumDefine.EEditFlag.Registered
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' RegistrationError and DeleteError are the error states. Neither is an entry, yet
                ' IsExist still reports such a user as existing.
                Case CEnumDefine.EEditFlag.RegistrationError, CEnumDefine.EEditFlag.DeleteError
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both predicates; both only read myEditFlag, so the result is the same
            ' as with OrElse.
            Return (IsEntry() Or IsError())
        End Function

        Public Function IsDeleted() As Boolean
            ' Only Deleted matches; IsCardIdDuplicate relies on this to skip deleted users.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select

        End Function

#End Region

        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' Converts the stored text to Boolean, so "True" and "False" written by the setter
                ' below round-trip.
                Return CType(Me.myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning the Boolean to the String field stores "True" or "False".
                Me.myExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' Kept only in memory: it is excluded from XML and not compared by Equals, but Copy
        ''' carries it and SetDefault resets it to True.
        ''' </summary>
        <XmlIgnore()> _
         Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

#Region "ユーザー設定のパッケージ名情報"
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' Runs once before any shared member is used and fills both name lists, so the two header
        ''' functions never see them empty. The reused [nameSpace] variable only carries each name
        ''' to Add.
        ''' </summary>
        Shared Sub New()
            Dim [nameSpace] As String
            m_PackageDataName = New StringCollection()
            [nameSpace] = "AuthNo"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "UserType"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "Address"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "UserName"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "Password"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "PINCode"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ServerName"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "TrackID"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "TrackName"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnablePrint"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnablePrintSend"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableScan"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableCopy"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableFaxSend"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableBox"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "BoxNumberLimitOn"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "BoxNumberLimit"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "TotalPrintLimitOn"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "TotalPrintLimit"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "BwPrintLimitOn"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "BwPrintPrint"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "BwPrintLimit"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ColorPrintLimitOn"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ColorPrintPrint"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ColorPrintLimit"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ColorSend"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableReferLevel"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ReferLevel"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableReferGroup"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ReferGroupNoList"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ReferGroupEnableList"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableScanToUsb"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableAddressManualInput"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "IconID"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnablePrintColorJobLimit"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableWebBrowser"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableAuthDevice"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableMobilePrint"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableUsbRead"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "AccountStop"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "CreateConditionAuto"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ChangePassFlg"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnablePrint2"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnablePrintSend2"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableScan2"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableCopy2"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableFaxSend2"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "CopyCustomPatternEnable"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "CopyCustomPatternCustomPattern"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ScanCustomPatternEnable"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "ScanCustomPatternCustomPattern"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "SynchronizedTrack"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "BoxOperation"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableFileUpload"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EnableFileDownload"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EmpowermentAuthorityAdmin"
            m_PackageDataName.Add([nameSpace])
            [nameSpace] = "EmpowermentAuthorityBoxAdmin"
            m_PackageDataName.Add([nameSpace])

            ' Second list, for the authentication export: 7 names in the order
            ' GetAuthDataPackageDataRecord writes its fields, with UserNo taking
            ' UserAuthData.AuthNo.
            m_AuthPackageDataName = New StringCollection()
            [nameSpace] = "UserNo"
            m_AuthPackageDataName.Add([nameSpace])
            [nameSpace] = "DeviceAuthMethod"
            m_AuthPackageDataName.Add([nameSpace])
            [nameSpace] = "CardType"
            m_AuthPackageDataName.Add([nameSpace])
            [nameSpace] = "AuthDataSize"
            m_AuthPackageDataName.Add([nameSpace])
            [nameSpace] = "AuthData"
            m_AuthPackageDataName.Add([nameSpace])
            [nameSpace] = "BiometricAuthDeviceType"
            m_AuthPackageDataName.Add([nameSpace])
            [nameSpace] = "AuthDataArea"
            m_AuthPackageDataName.Add([nameSpace])
        End Sub
        ''' <summary>
        ''' With isVLAN, a leading NetworkType column is added, matching the "NW2" value
        ''' GetPackageDataRecord writes when given the same flag.
        ''' </summary>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String

            Dim sb As New StringBuilder
            If isVLAN Then
                sb.Append("NetworkType" & vbTab)
            End If
            ' All names but the last get a trailing tab, so 57 names give 56 tabs and no separator
            ' at the end.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function
#End Region

        Private Shared m_AuthPackageDataName As StringCollection
        ''' <summary>
        ''' Joins the 7 authentication names the same way as GetPackageHeader. isVLAN must match the
        ''' flag given to GetAuthDataPackageDataRecord, or every column shifts by one.
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            Dim sb As New StringBuilder
            If isVLAN Then
                sb.Append("NetworkType" & vbTab)
            End If
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                sb.Append(m_AuthPackageDataName(i) & vbTab)
            Next
            sb.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return sb.ToString
        End Function

#Region "ユーザー設定情報のパッケージデータ"
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False, Optional ByVal isVLAN As Boolean = False) As String
            Dim sb As New StringBuilder
            ' Record and header must be built with the same isVLAN value, or every column after
            ' the first shifts by one.
            If isVLAN Then
                sb.Append("NW2" & vbTab)
            End If
            ' Values follow the 57 header names in order, each followed by a tab except the last
            ' one, EmpowermentAuthority.BoxAdmin.
            sb.Append(AuthUserSetting.AuthNo & vbTab)
            sb.Append(AuthUserSetting.UserType & vbTab)
            sb.Append(AuthUserSetting.Address & vbTab)
            sb.Append(AuthUserSetting.UserName & vbTab)
            sb.Append(AuthUserSetting.Password & vbTab)
            sb.Append(AuthUserSetting.PINCode & vbTab)
            sb.Append(AuthUserSetting.ServerName & vbTab)
            sb.Append(AuthUserSetting.TrackID & vbTab)
            sb.Append(AuthUserSetting.TrackName & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableBox & vbTab)
            sb.Append(AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            sb.Append(AuthUserSetting.BoxNumberLimit.Limit & vbTab)
            sb.Append(AuthUserSetting.TotalPrint.LimitOn & vbTab)
            sb.Append(AuthUserSetting.TotalPrint.Limit & vbTab)
            sb.Append(AuthUserSetting.BwPrint.LimitOn & vbTab)
            sb.Append(AuthUserSetting.BwPrint.Print & vbTab)
            sb.Append(AuthUserSetting.BwPrint.Limit & vbTab)
            sb.Append(AuthUserSetting.ColorPrint.LimitOn & vbTab)
            sb.Append(AuthUserSetting.ColorPrint.Print & vbTab)
            sb.Append(AuthUserSetting.ColorPrint.Limit & vbTab)
            sb.Append(AuthUserSetting.ColorSend.Send & vbTab)
            sb.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            sb.Append(AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
            sb.Append(AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            '参照グループリスト部分を":"区切りにする
            Dim refGNoList As New StringBuilder
            ' Group numbers are joined by ":" with no separator after the last. For example,
            ' groups 1, 4 and 7 give "1:4:7", a single group gives just its number, and an empty
            ' list gives an empty field whose tab is still written.
            Dim refGCount As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            For i As Integer = 0 To refGCount - 2
                refGNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            If refGCount > 0 Then
                refGNoList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(refGCount - 1).ReferGroupNo)
            End If
            sb.Append(refGNoList.ToString)
            sb.Append(vbTab)

            '参照グループリストのEnable/disable情報
            Dim sbEnableList As New StringBuilder
            ' Uses the same order and count as the number list, so position n in this field
            ' describes the group at position n in the previous field.
            For i As Integer = 0 To refGCount - 2
                sbEnableList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If refGCount > 0 Then
                sbEnableList.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(refGCount - 1).Enable)
            End If
            sb.Append(sbEnableList.ToString)
            sb.Append(vbTab)

            sb.Append(AuthUserSetting.FunctionLimit.EnableScanToUsb & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableAddressManualInput & vbTab)
            sb.Append(AuthUserSetting.IconID & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableWebBrowser & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableAuthDevice & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableMobilePrint & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableUsbRead & vbTab)
            sb.Append(AuthUserSetting.AccountStop & vbTab)
            ' The CreateConditionAuto column carries the caller's IsAppend as "True" or "False".
            sb.Append(IsAppend.ToString() & vbTab)

            ' The ChangePassFlg column is "False" only when Password is Nothing; an empty password
            ' still writes "True".
            If AuthUserSetting.Password Is Nothing Then
                sb.Append(False.ToString())
            Else
                sb.Append(True.ToString())
            End If

            sb.Append(vbTab)

            sb.Append(AuthUserSetting.FunctionLimit.EnablePrint2 & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableScan2 & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableCopy2 & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableFaxSend2 & vbTab)

            sb.Append(AuthUserSetting.CopyCustomPattern.Enable & vbTab)
            ' When a pattern is disabled, its pattern field is left empty but its tab is kept, so
            ' the record stays at 57 fields.
            If AuthUserSetting.CopyCustomPattern.IsEnable Then
                sb.Append(AuthUserSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If
            sb.Append(AuthUserSetting.ScanCustomPattern.Enable & vbTab)
            If AuthUserSetting.ScanCustomPattern.IsEnable Then
                sb.Append(AuthUserSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                sb.Append(vbTab)
            End If
            ' SynchronizedTrack is exported only when it has text and IsSynchronizedTrack is True;
            ' otherwise the column reads "Off".
            If String.IsNullOrEmpty(AuthUserSetting.SynchronizedTrack) OrElse AuthUserSetting.IsSynchronizedTrack = False Then
                sb.Append("Off" & vbTab)
            Else
                sb.Append(AuthUserSetting.SynchronizedTrack & vbTab)
            End If
            ' Nothing, an empty string or "Public" export as "Public"; any other text exports as
            ' "Delete".
            If String.IsNullOrEmpty(AuthUserSetting.BoxOperation) OrElse AuthUserSetting.BoxOperation = "Public" Then
                sb.Append("Public" & vbTab)
            Else
                sb.Append("Delete" & vbTab)
            End If
            sb.Append(AuthUserSetting.FunctionLimit.EnableFileUpload & vbTab)
            sb.Append(AuthUserSetting.FunctionLimit.EnableFileDownload & vbTab)
            sb.Append(AuthUserSetting.EmpowermentAuthority.Admin & vbTab)
            sb.Append(AuthUserSetting.EmpowermentAuthority.BoxAdmin)

            Return sb.ToString
        End Function
#End Region


        ''' <summary>
        ''' 機器認証設定にマッチする認証データタイプを検出する。
        ''' </summary>
        ''' <param name="oDeviceType">機器認証設定</param>
        ''' <returns>機器認証設定にマッチする認証データタイプ</returns>
        ''' <history>
        ''' [履歴]2011.12.08 Created
        ''' </history>
        Private Function ConvertAuthDataType( _
            ByVal oDeviceType As DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
            ByVal oUserDeviceType As DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) As DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' Starts as None, which is also the result for any user data type with no case below.
            Dim oAuthDevicceType As DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

            ' A Biometric device setting wins over whatever type the user data holds. Otherwise
            ' the user data's type maps to the device enum member of the same name; for example,
            ' device Felica with user data Mifare gives Mifare.
            If oDeviceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                Return DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
            Else
                Select Case oUserDeviceType
                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android

                    Case DataObjectV74.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    Case Else
                        oAuthDevicceType = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                End Select
                Return oAuthDevicceType
            End If

        End Function

        ''' <summary>
        ''' 選択中のバイオメトリクス認証タイプによる認証データサイズ設定
        ''' </summary>
        ''' <param name="bioType">生体認証装置種類</param>
        Protected Function GetBioAuthType(ByRef nSize As Integer, ByVal bioType As String) As String

            ' Sets nSize through ByRef: "Au101" gives 376 and "Au102" gives 536. Any other text
            ' falls back to "Au101" with 376, and the returned name is that possibly replaced
            ' type.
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
        ''' VLAN対応用
        ''' 選択中のバイオメトリクス認証タイプによる認証データサイズ設定
        ''' </summary>
        Protected Function GetBioAuthTypeVLAN(ByRef nSize As Integer, ByVal bioType As String) As String

            ' Gives the same name and size as GetBioAuthType for every input; PrepareAuthData
            ' chooses between the two by isVLAN.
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
        Private Sub PrepareAuthData(ByVal deviceAuthType As DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                    ByVal bioType As String, _
                                    ByVal isVLAN As Boolean)

            ' The device type is narrowed against the user data's own type first, so the padding
            ' below follows the user data's card type unless the device is set to Biometric.
            deviceAuthType = ConvertAuthDataType(deviceAuthType, Me.UserAuthData.AuthDataType)

            ' A byte count. It stays 0 for None or any type without a case below, which leaves
            ' AuthData unpadded.
            Dim DataLength As Integer

            Select Case deviceAuthType
                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If (isVLAN) Then
                        ' Only the size written into DataLength is used; the returned type name is
                        ' not kept, so bioType is not changed. For example, "Au102" gives 536
                        ' bytes, which pads AuthData to 1072 characters.
                        GetBioAuthTypeVLAN(DataLength, bioType)
                    Else
                        GetBioAuthType(DataLength, bioType)
                    End If

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    ' Fixed sizes are 16 bytes for most card types and 272 for FcfGeneral,
                    ' FcfCampus and Ssfc; 16 bytes pad AuthData to 32 hex characters.
                    DataLength = 16

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    DataLength = 16

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    DataLength = 16

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    DataLength = 272

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    DataLength = 272

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    DataLength = 272

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    DataLength = 16

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    DataLength = 16

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    DataLength = 16

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    DataLength = 16

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If Not Me.UserAuthData.AuthData Is Nothing Then
                        ' Multiple takes its length from the data itself with integer division, so
                        ' the target DataLength * 2 never exceeds the current length and nothing
                        ' is added. For example, 7 characters give 3, a target of 6, and the
                        ' string is unchanged.
                        DataLength = Me.UserAuthData.AuthData.Length \ 2
                    End If

                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    DataLength = 16

                '2023/05/18 Add S -->
                Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    ' Same rule as Multiple: the size comes from the data's own length, so no
                    ' padding is added.
                    If Not Me.UserAuthData.AuthData Is Nothing Then
                        DataLength = Me.UserAuthData.AuthData.Length \ 2
                    End If
                    '2023/05/18 Add E <--

            End Select

            If Not UserAuthData.AuthData Is Nothing Then
                ' Each byte is two hex characters, so the target is DataLength * 2 characters,
                ' filled on the right with "F". For example, Felica data of 16 characters becomes
                ' 32, ending in sixteen F's. PadRight never shortens longer data, and the result
                ' is written back into UserAuthData.
                UserAuthData.AuthData = UserAuthData.AuthData.PadRight(DataLength * 2, "F"c)
            End If

        End Sub

        ''' <summary>
        ''' The SdkLib's form: pads the auth data to the size the device's card or biometric type
        ''' takes (PrepareAuthData), then writes the same record as the form above.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String, _
                                                    ByVal deviceAuthType As DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                                    ByVal bioType As String, _
                                                    Optional isVLAN As Boolean = False) As String
            ' PrepareAuthData changes UserAuthData.AuthData on this object, so the padding stays
            ' after the record is returned and later calls, HasAuthData included, see the padded
            ' data.
            PrepareAuthData(deviceAuthType, bioType, isVLAN)
            Return GetAuthDataPackageDataRecord(sDeviceAuthMethod, isVLAN)
        End Function

#Region "ユーザー認証情報のパッケージデータ"
        Public Function GetAuthDataPackageDataRecord(ByVal sDeviceAuthMethod As String, Optional ByVal isVLAN As Boolean = False) As String
            Dim sb As New StringBuilder

            ' AuthDataArea picks the source: "SecondArea" uses AuthData2, while "FirstArea" and
            ' any other value, Nothing included, use AuthData. CardType's Equals is called
            ' directly, so CardType must be set.
            Dim iAuthDataSize As Integer = 0
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                ' For "ExtraCardType_117" the size is the character count; other cards hold hex,
                ' so the size is half the length. Convert.ToInt32 rounds the Double quotient to
                ' the even integer on a tie: 5 characters give 2, and 7 give 4.
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iAuthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length)
                Else
                    iAuthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iAuthDataSize = Convert.ToInt32(UserAuthData.AuthData2.Length)
                Else
                    iAuthDataSize = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    iAuthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length)
                Else
                    iAuthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                End If
            End If

            If isVLAN Then
                sb.Append("NW2" & vbTab)
            End If
            ' Fields follow the 7 names of m_AuthPackageDataName; the UserNo column gets
            ' UserAuthData.AuthNo, and DeviceAuthMethod is the caller's text as given.
            sb.Append(UserAuthData.AuthNo & vbTab)
            sb.Append(sDeviceAuthMethod & vbTab)
            sb.Append(UserAuthData.CardType & vbTab)
            sb.Append(iAuthDataSize & vbTab)

            ' The same area and card-type choice as the size computation picks the data and its
            ' conversion, so the size field and the encoded data always describe the same string.
            If "FirstArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sb.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) & vbTab)
                Else
                    sb.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
                End If
            ElseIf "SecondArea".Equals(UserAuthData.AuthDataArea) Then
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sb.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData2) & vbTab)
                Else
                    sb.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData2) & vbTab)
                End If
            Else
                If UserAuthData.CardType.Equals("ExtraCardType_117") Then
                    sb.Append(DataObjectUtility.CDataUtility.ConvertDataToMimeData(UserAuthData.AuthData) & vbTab)
                Else
                    sb.Append(DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(UserAuthData.AuthData) & vbTab)
                End If
            End If

            ' The last two fields, BiometricAuthDeviceType and AuthDataArea, are written as
            ' stored, with no trailing tab.
            sb.Append(UserAuthData.BiometricAuthDeviceType)

            sb.Append(vbTab)
            sb.Append(UserAuthData.AuthDataArea)
            Return sb.ToString
        End Function
#End Region

#Region "認証情報の存在チェック"

        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean
            ' Returns False when UserAuthData is Nothing, when both AuthData and AuthData2 are
            ' Nothing or empty, or when the device type is None; otherwise the size check below
            ' decides.
            If UserAuthData Is Nothing Then
                Return False
            ElseIf (UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0) _
               AndAlso (UserAuthData.AuthData2 Is Nothing OrElse UserAuthData.AuthData2.Length = 0) Then
                Return False
            Else
                If (deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None) Then
                    Return False
                Else
                    Dim AuthDataSize As Integer = 0
                    ' The size comes from AuthData when it has text, else from AuthData2, as half
                    ' the length rounded by Convert.ToInt32; for example, 16 hex characters give
                    ' 8.
                    If (Not UserAuthData.AuthData Is Nothing AndAlso UserAuthData.AuthData.Length > 0) Then
                        AuthDataSize = Convert.ToInt32(UserAuthData.AuthData.Length / 2)
                    Else
                        AuthDataSize = Convert.ToInt32(UserAuthData.AuthData2.Length / 2)
                    End If

                    Select Case deviceAuthType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            ' An empty BiometricAuthDeviceType is filled with sBioType, and that
                            ' value stays on UserAuthData after the check.
                            If UserAuthData.BiometricAuthDeviceType Is Nothing OrElse UserAuthData.BiometricAuthDeviceType = "" Then
                                UserAuthData.BiometricAuthDeviceType = sBioType
                            End If
                            ' Expected sizes match GetBioAuthType: 376 for "Au101", 536 for
                            ' "Au102", and 376 for any other text.
                            If UserAuthData.BiometricAuthDeviceType = "Au101" Then
                                If AuthDataSize <> 376 Then
                                    Return False
                                End If
                            ElseIf UserAuthData.BiometricAuthDeviceType = "Au102" Then
                                If AuthDataSize <> 536 Then
                                    Return False
                                End If
                            Else
                                If AuthDataSize <> 376 Then
                                    Return False
                                End If
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            ' Felica expects 8 bytes (16 hex characters) and Mifare 4 bytes (8
                            ' characters).
                            If AuthDataSize <> 8 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If AuthDataSize <> 4 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            ' Hid, HidIClass, MifarePid, LegicPid and Android expect 16 bytes,
                            ' while Ssfc, FcfGeneral and FcfCampus expect 272.
                            If AuthDataSize <> 16 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            If AuthDataSize <> 16 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            If AuthDataSize <> 16 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            If AuthDataSize <> 16 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            If AuthDataSize <> 272 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            If AuthDataSize <> 272 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            If AuthDataSize <> 272 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            ' Multiple accepts any non-zero size. Types with no case here, such as
                            ' FelicaPrivate and ExtraCardType, pass once any data is present.
                            If AuthDataSize = 0 Then
                                Return False
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            If AuthDataSize <> 16 Then
                                Return False
                            End If
                    End Select
                    Return True
                End If
            End If
        End Function

#End Region
#End Region
    End Class

    ''' <summary>
    ''' ユーザー情報設定クラスのCollection
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(NameSpace:="DataObjectV74.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "Public property"

        ''' <summary>
        ''' CUserInfoのコレクションを作成します。
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' DirectCast requires every stored item to be a CUserInfo; items are kept by
                ' reference, not copied.
                Return DirectCast(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' コレクションへの追加を行います
        ''' </summary>
        ''' <param name="value">追加したいCUserInfoのオブジェクト</param>
        ''' <returns>追加した項目のインデックスを返します。</returns>
        ''' <remarks>コレクションに項目の追加を行います。</remarks>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' CUserInfoのオブジェクトのIndex番号を取得
        ''' </summary>
        ''' <param name="value">検索したいCUserInfoのオブジェクト</param>
        ''' <returns>見つかった場合はIndex番号、なければ-1を返します。</returns>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトの挿入を行います
        ''' </summary>
        ''' <param name="index">挿入するIndex番号</param>
        ''' <param name="value">挿入したいCUserInfoのオブジェクト</param>
        ''' <remarks>オブジェクトの挿入を行います。</remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクトの削除を行います
        ''' </summary>
        ''' <param name="value">削除したいCUserInfoのオブジェクト </param>
        ''' <remarks>オブジェクトの削除を行います</remarks>
        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value">調べたいCUserInfoのオブジェクト</param>
        ''' <returns>存在する場合はTrue、しない場合はFalseを返します。</returns>
        ''' <remarks>存在するかどうか検証を行います。</remarks>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy/Paste"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks>各要素のCopyによるDeepCopyを行います。</remarks>
        Public Function Copy() As CUserInfoCollection
            Dim objInfoList As New CUserInfoCollection
            For i As Integer = 0 To Me.Count - 1
                objInfoList.Add(Me(i).Copy())
            Next
            Return objInfoList
        End Function

        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較したいオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>件数と各要素を比較します。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Items are compared by position with CUserInfo's typed Equals, so the same users in
            ' another order are not equal, and EditFlag differences are ignored.
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#Region "AuthNoで検索"
        ''' <summary>
        ''' AuthNoで検索
        ''' </summary>
        ''' <param name="AuthNo">AuthNo</param>
        ''' <returns>見つからなければNothingを返します</returns>
        ''' <remarks>なし</remarks>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For idx As Integer = 0 To Me.Count() - 1
                    ' AuthNo is text; only values IsNumeric accepts are converted and compared,
                    ' and the first matching user is returned.
                    If IsNumeric(Me(idx).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Me(idx).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Me(idx)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property
#End Region

#End Region

#Region "デバイスで設定中の件数を返す"
        Public Function GetEntryCount() As Integer
            Dim entryCount As Integer = 0

            For i As Integer = 0 To Me.Count - 1
                ' Counts only Registered, a narrower set than CUserInfo.IsEntry, which also
                ' accepts EditedRegistered, EditedNotRegistered and NotApplicable.
                If Me(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    entryCount = entryCount + 1
                End If
            Next
            Return entryCount
        End Function
#End Region

#Region "エラーがあればTrueを返す"
        Public Function IsError() As Boolean
            ' Stops at the first user in RegistrationError or DeleteError; an empty collection
            ' gives False.
            For i As Integer = 0 To Me.Count() - 1
                If (Me(i).IsError() = True) Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region "編集されたデータが存在していればTrue"
        Public Function IsEdited() As Boolean
            ' CUserInfo.IsEdited accepts Registered, so a collection holding only registered users
            ' also returns True.
            For idx As Integer = 0 To Me.Count() - 1
                If (Me(idx).IsEdited() = True) Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

        ''' <summary>
        ''' Returns False as soon as another non-deleted user, at an index other than listIdx, holds
        ''' AuthData equal to CardAuthID, and True when none does. For example, with listIdx 2 and
        ''' user 0 holding the same AuthData, the result is False unless user 0 is Deleted. An index
        ''' that is never reached, such as -1, checks every user.
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            For idx As Integer = 0 To Me.Count() - 1
                If idx <> listIdx AndAlso Not Me(idx).IsDeleted() Then
                    If Me(idx).UserAuthData.AuthData = CardAuthID Then
                        Return False
                    End If
                End If
            Next

            Return True
        End Function

#Region "ICopyPastable"

        ''' <summary>
        ''' Copy/paste key for this data-object family; CTrackInfoCollection returns the same text.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV74"
        End Function

        ''' <summary>
        ''' Returns the deep copy made by Copy, so a clone shares no user objects with this
        ''' collection.
        ''' </summary>
        Function Clone() As Object Implements ICloneable.Clone
            Return Me.Copy()
        End Function

        ''' <summary>
        ''' Records only the target type with SetType and adds no member values to info.
        ''' </summary>
        Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' The number of users held, the same value as Count.
        ''' </summary>
        Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function

#End Region

    End Class

End Namespace
