' Models one user as three parts: account settings (CAuthUserSetting), usage counters
' (CAuthCounter) and device authentication data (CUserAuthData), plus an edit-state flag that
' CUserInfoCollection summarises. Copy, Equals and SetDefault delegate to each part's own method
' of the same name. The CSV region turns one user into two tab-separated records, and their column
' order must match the header name lists filled once by the shared constructor. HasAuthData checks
' that the stored authentication data has the length a given device type needs, and it may fill in
' the biometric device type as a side effect.
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility


Namespace UserAuth


    ''' <summary>
    ''' User Info
    ''' </summary>
    <XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo

#Region " Ｍember Variables "

        Private myAuthUserSetting As CAuthUserSetting
        Private myAuthCounter As CAuthCounter
        Private myUserAuthData As CUserAuthData
        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError, IsExist and IsDeleted, which are the predicates the
        ''' collection aggregates.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Stored as the text form of a Boolean ("True" or "False") so the XML serializer writes
        ''' it. IsExecuteCounterClear gives typed access to it.
        ''' </summary>
        Private myExecuteCounterClear As String
        ''' <summary>
        ''' Marked XmlIgnore through IsDisplayValue, so deserialized objects keep this initializer's
        ''' True.
        ''' </summary>
        Private myIsDisplay As Boolean = True

#End Region

#Region " Public Property "

        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal Value As CAuthUserSetting)
                myAuthUserSetting = Value
            End Set
        End Property

        Public Property AuthCounter() As CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal Value As CAuthCounter)
                myAuthCounter = Value
            End Set
        End Property

        Public Property UserAuthData() As CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal value As CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグ参照
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every part is created here, so Copy, Equals and the CSV methods can dereference them
            ' without null checks on a freshly built object.
            myAuthUserSetting = New CAuthUserSetting
            myAuthCounter = New CAuthCounter
            myUserAuthData = New CUserAuthData
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' CStr(False) yields "False", which CBool in IsExecuteCounterClear reads back as
            ' False.
            myExecuteCounterClear = CStr(False)
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CUserInfo</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfo
            Dim objInfo As New CUserInfo
            With objInfo
                ' Each part is copied through its own Copy, so the copy shares no part objects
                ' with this one.
                .AuthUserSetting = Me.AuthUserSetting.Copy
                .AuthCounter = Me.AuthCounter.Copy
                .UserAuthData = Me.UserAuthData.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' IsDisplayValue is copied explicitly because it is not serialized and would
                ' otherwise reset to True.
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' コレクションモデル等価比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価 False:非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' Compares the three parts and ExecuteCounterClear only. EditFlag and IsDisplayValue
            ' are left out of the comparison.
            With objInfo
                If AuthUserSetting.Equals(.AuthUserSetting) = False Then Return False
                If AuthCounter.Equals(.AuthCounter) = False Then Return False
                If UserAuthData.Equals(.UserAuthData) = False Then Return False
                If ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Set Default Value
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            'UserAuthDataはAuthUserSetting.AuthNoでキーになるため設定の必要なし
            myAuthUserSetting.SetDefault()
            ' Resets the counters and flags in place, keeping the existing part objects rather
            ' than creating new ones.
            myAuthCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 編集フラグが編集状態であることを確認する
        ''' </summary>
        ''' <returns>True:編集状態 False:非編集状態</returns>
        ''' <remarks>編集状態を定義する。非登録状態はFalsやのでICollection.IsEditの判定に使用できる</remarks>
        Public Function IsEntry() As Boolean
            ' True for every state that counts as an entry in the list, Registered included.
            ' NotRegistered and the error states fall to Case Else.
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

        ''' <summary>
        ''' 編集フラグが更新状態であることを確認する
        ''' </summary>
        ''' <returns>True:更新状態 False:非更新状態</returns>
        ''' <remarks>更新状態を定義する</remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, Registered is excluded here, so an unchanged registered user reports
            ' no edit.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 編集フラグが登録中状態を確認する
        ''' </summary>
        ''' <returns>True:登録中状態 False:非登録中状態。</returns>
        ''' <remarks>登録中状態を以下の条件とする</remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集フラグが存在状態を確認する
        ''' </summary>
        ''' <returns>True:登録中状態 False:非登録中状態。</returns>
        ''' <remarks>登録中状態を以下の条件とする</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, and both only read myEditFlag, so the result is the same as
            ' OrElse. NotRegistered is the main state that gives False.
            Return IsEntry() Or IsError()

        End Function

        ''' <summary>
        ''' 削除状態かどうかを判断する
        ''' </summary>
        ''' <returns>True:削除済、押されたとき、Ｆａｌｓｅ：削除されていない</returns>
        Public Function IsDeleted() As Boolean

            ' Only Deleted returns True. IsCardIdDuplicate uses this to skip deleted users.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 実行フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' A stored string that CBool cannot convert raises InvalidCastException when read.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", so the string property that is serialized stays
                ' readable by CBool.
                myExecuteCounterClear = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 対象が表示対象であること(追加された対象であること)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' XmlIgnore keeps this out of XML, so it lives only in memory and in copies.
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property

#Region "CourseP2.1 Added for CSV"
        ''' <summary>
        ''' Shared header names for the account-settings CSV record. Their order and count must
        ''' match the fields appended in GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        Private Shared m_AuthPackageDataName As StringCollection

        ''' <summary>
        ''' Runs once before any shared member or instance is used, so both header lists are filled
        ''' before any header is built.
        ''' </summary>
        Shared Sub New()
            'AuthUserSetting header
            m_PackageDataName = New StringCollection
            ' 41 names in all. The last two, CreateConditionAuto and ChangePassFlg, label the
            ' IsAppend value and the password-present flag at the end of the record.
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

            'End CSVFunc1.3CS

            'AuthenticationData header
            m_AuthPackageDataName = New StringCollection
            ' Six names, matching the six fields written by GetAuthDataPackageDataRecord.
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")
            m_AuthPackageDataName.Add("BiometricAuthDeviceType")
        End Sub

        Public Shared Function GetPackageHeader() As String
            Dim ret As New StringBuilder
            ' Writes every name but the last with a trailing tab and then the last one bare, so
            ' the line has no trailing separator. For example, names A, B and C give
            ' "A<tab>B<tab>C". An empty list would fail at Count-1, but the shared constructor
            ' always fills it.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                ret.Append(m_PackageDataName(i) + vbTab)
            Next i
            ret.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return ret.ToString()
        End Function
        ''' <summary>
        ''' Joins the names the same way as GetPackageHeader, tab-separated with no trailing tab.
        ''' </summary>
        Public Shared Function GetAuthDataPackageHeader() As String
            Dim ret As New StringBuilder
            For i As Integer = 0 To m_AuthPackageDataName.Count - 2
                ret.Append(m_AuthPackageDataName(i) + vbTab)
            Next i
            ret.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))
            Return ret.ToString()
        End Function

        ''' <summary>
        ''' Builds one tab-separated line in the exact column order of GetPackageHeader. IsAppend is
        ''' written as "True" or "False" in the CreateConditionAuto column.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

            'Authentication Setting
            Dim i As Integer
            Dim ret As New StringBuilder
            ret.Append(Me.AuthUserSetting.AuthNo + vbTab)
            ret.Append(Me.AuthUserSetting.UserType + vbTab)
            ret.Append(Me.AuthUserSetting.Address + vbTab)
            ret.Append(Me.AuthUserSetting.UserName + vbTab)
            ret.Append(Me.AuthUserSetting.Password + vbTab)
            ret.Append(Me.AuthUserSetting.ServerName + vbTab) 'ServerName added Csvfunc1.3
            ret.Append(Me.AuthUserSetting.TrackID + vbTab)   'Add TrackID Csvfunc1.3
            ret.Append(Me.AuthUserSetting.TrackName + vbTab)   'Add TrackName Csvfunc1.3
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint + vbTab) 'Printer UseLimit Csvfunc1.3.1(originaly written only accesslimit)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend + vbTab) 'Printer+Send UseLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableScan + vbTab) 'scan UseLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy + vbTab) 'copyuseLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend + vbTab) 'fax+send UseLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableBox + vbTab) 'paginguseLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn + vbTab) 'BoxNo limit flag added Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.BoxNumberLimit.Limit + vbTab) 'BoxNo limiter value is added Csvfunc1.2
            ret.Append(Me.AuthUserSetting.TotalPrint.LimitOn + vbTab) 'TotalLimitFlag Csvfunc1.3
            ret.Append(Me.AuthUserSetting.TotalPrint.Limit + vbTab) 'TotalLimitValue Csvfunc1.3
            ret.Append(Me.AuthUserSetting.BwPrint.LimitOn + vbTab) 'BwPrintLimitFlag Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.BwPrint.Print + vbTab) 'BwPrintPage Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.BwPrint.Limit + vbTab) 'BwPrintLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.ColorPrint.LimitOn + vbTab) 'ColorPrintLimitFlag Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.ColorPrint.Print + vbTab) 'ColorPrintPage Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.ColorPrint.Limit + vbTab) 'ColorPrintLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.ColorSend.Send + vbTab) 'ColorSendLimit Csvfunc1.3.1
            ret.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel + vbTab)  'Add Csvfunc1.3
            ret.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel + vbTab) 'Add Csvfunc1.3
            ret.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup + vbTab) 'Add Csvfunc1.3
            'List<->Value change 
            Dim groupNos As New StringBuilder
            Dim groupflgs As StringBuilder
            ' The reference-group list is written as two columns: group numbers, then enable
            ' flags, each joined with ":".
            Dim nListNum As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            ' Every item but the last gets a trailing ":", and the last is added bare. For
            ' example, groups 1 and 3 give "1:3". An empty list leaves the field empty but still
            ' writes its tab.
            For i = 0 To nListNum - 2
                groupNos.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo + ":")
            Next
            If nListNum > 0 Then
                groupNos.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nListNum - 1).ReferGroupNo)
            End If
            ' The tab is appended separately because the joined text carries no separator of its
            ' own.
            ret.Append(groupNos.ToString())
            ret.Append(vbTab)
            groupflgs = New StringBuilder
            ' Uses the same join as the group numbers, so the Nth flag lines up with the Nth group
            ' number.
            For i = 0 To nListNum - 2
                groupflgs.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable + ":")
            Next
            If nListNum > 0 Then
                groupflgs.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(nListNum - 1).Enable)
            End If
            ret.Append(groupflgs.ToString())
            ret.Append(vbTab)
            ' These three fields go between ReferGroupEnableList and EnablePrintColorJobLimit,
            ' matching the header order.
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb + vbTab) 'Add CSVFunc1.3CS
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableAddressManualInput + vbTab) 'Add CSVFunc1.3CS
            ret.Append(Me.AuthUserSetting.IconID + vbTab) 'Csv export Add Icon

            'add v3.2 from here
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintColorJobLimit + vbTab)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableWebBrowser + vbTab)
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableAuthDevice + vbTab)
            'add v3.2 until here
            'add PSWC from here
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableMobilePrint + vbTab)
            ' The record then ends with AccountStop, IsAppend, and a TrueString or FalseString
            ' showing whether Password is non-Nothing. That makes 41 fields, one for each header
            ' name, with no trailing tab.
            ret.Append(Me.AuthUserSetting.FunctionLimit.EnableUsbRead + vbTab)
            'add PSWC until here

            'add v4.0 from here
            ret.Append(Me.AuthUserSetting.AccountStop + vbTab)
            'add v4.0 until here

            ret.Append(IsAppend.ToString() + vbTab)


            'Csvfunc1.3.2 Change when it copysend modified data,can send data if there is password.
            If Me.AuthUserSetting.Password Is Nothing Then
                'Password is none so data is copying model
                ret.Append(Boolean.FalseString) 'password is exist flag
            Else
                'Password is exist so data is written model
                ret.Append(Boolean.TrueString) 'password is exist flag
            End If
            'Csv for another devicesetting is nothing
            Return ret.ToString()

        End Function

        ''' <summary>
        ''' Builds one tab-separated line in the order of GetAuthDataPackageHeader.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord() As String
            Dim ret As New StringBuilder
            ' Stays 0 when AuthData is Nothing, so the AuthDataSize column then reads "0".
            Dim inum As Integer = 0
            If Not Me.UserAuthData.AuthData Is Nothing Then
                ' Half the character count of AuthData. Convert.ToInt32 rounds halves to even, so
                ' 16 characters give 8 and 17 characters give 8.5, which rounds to 8.
                inum = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)
            End If
            ' The UserNo column is filled from UserAuthData.AuthNo.
            ret.Append(Me.UserAuthData.AuthNo + vbTab)
            ret.Append(Me.UserAuthData.DeviceAuthMethod + vbTab)
            ret.Append(Me.UserAuthData.CardType + vbTab)
            ret.Append(CStr(inum) + vbTab)
            ' The AuthData column holds AuthData after conversion by
            ' CDataUtility.ConvertHexDataToMimeData, not the raw string. AuthDataSize is computed
            ' from the raw string.
            ret.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData) + vbTab)
            ' The last field is written without a tab, so the line has no trailing separator.
            ret.Append(Me.UserAuthData.BiometricAuthDeviceType)

            Return ret.ToString()
        End Function

#End Region 'End CourseP2.1 Added for CSV

#Region "CSVFunc1.4.0Data Added"
        ''' <summary>
        ''' Verify Auth Data
        ''' </summary>
        ''' <param name="deviceAuthType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function HasAuthData(ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, Optional ByVal sBioType As String = "") As Boolean

            ' The checks run in order: missing data object, missing or empty AuthData, then type
            ' None. Each one returns False before any length is checked.
            If Me.UserAuthData Is Nothing Then
                Return False
            End If
            If Me.UserAuthData.AuthData Is Nothing OrElse Me.UserAuthData.AuthData.Length = 0 Then
                Return False
            End If

            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return False
            End If

            ' Uses the same halved and rounded length as the AuthDataSize column, so a
            ' 32-character AuthData gives 16.
            Dim intCheckValue As Integer = Convert.ToInt32(Me.UserAuthData.AuthData.Length / 2)

            Select Case deviceAuthType
                ' When the stored biometric device type is blank, sBioType is written into
                ' UserAuthData, which changes this object.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    'FingerAuth can get the authentication type information from the CSV import file 
                    If Me.UserAuthData.BiometricAuthDeviceType Is Nothing OrElse Me.UserAuthData.BiometricAuthDeviceType = "" Then
                        Me.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If

                    '   Depend on screen type
                    If Me.UserAuthData.BiometricAuthDeviceType = "Au101" Then
                        ' With the default sBioType of "" and no stored type, the Else branch
                        ' applies and uses the same 376 as "Au101".
                        If intCheckValue <> 376 Then
                            Return False
                        End If
                    ElseIf Me.UserAuthData.BiometricAuthDeviceType = "Au102" Then
                        ' Only the exact, case-sensitive string "Au102" selects 536.
                        If intCheckValue <> 536 Then
                            Return False
                        End If
                    Else
                        If intCheckValue <> 376 Then
                            Return False
                        End If
                    End If

                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    ' The Felica case needs a half-length of exactly 8, so a 16-character AuthData
                    ' passes.
                    If intCheckValue <> 8 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    ' The Mifare case needs 4, so an 8-character AuthData passes.
                    If intCheckValue <> 4 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    ' Hid, HidIClass, MifarePid and LegicPid all need 16, which is 32 characters.
                    If intCheckValue <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If intCheckValue <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If intCheckValue <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If intCheckValue <> 16 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    ' Ssfc, FcfGeneral and FcfCampus all need 272.
                    If intCheckValue <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If intCheckValue <> 272 Then
                        Return False
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If intCheckValue <> 272 Then
                        Return False
                    End If
            End Select


            ' Any device type without a Case here passes once the null, empty and None checks
            ' succeed.
            Return True
        End Function

#End Region 'End CSVFunc1.4.0

    End Class


    ''' <summary>
    ''' ユーザー認証のリスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV42.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region " Conllection Function "

        ''' <summary>
        ''' インデックス参照
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' Index must lie in 0..Count-1, or CollectionBase raises
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal Value As CUserInfo)
                List(index) = Value
            End Set
        End Property


        ''' <summary>
        ''' キーＩＤ参照
        ''' </summary>
        ''' <param name="AuthNo"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For i As Integer = 0 To Me.Count - 1
                    ' An AuthNo that fails IsNumeric is skipped. The first user whose AuthNo
                    ' converts to the given value is returned, otherwise Nothing.
                    If IsNumeric(Item(i).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property


        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CUserInfo) As Integer
            ' Returns the new position. Duplicates are allowed, and CollectionBase's default
            ' validation rejects Nothing.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデクサ検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定位置挿入
        ''' </summary>
        ''' <param name="index">配列順　</param>
        ''' <param name="value">データ　</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' インデクサ存在確認
        ''' </summary>
        ''' <param name="value">データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            ' Membership is tested with Object.Equals(Object), not with the typed
            ' Equals(CUserInfo) overload.
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            Dim objDataCollection As New CUserInfoCollection()
            Dim Index As Integer
            With Me
                For Index = 0 To .Count - 1
                    ' Each element is copied through CUserInfo.Copy, so the new collection shares
                    ' no user objects with this one.
                    objDataCollection.Add(.Item(Index).Copy)
                Next
            End With
            Return objDataCollection
        End Function

        ''' <summary>
        ''' モデル等価比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価 False:非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            If (objInfo Is Nothing) Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For idx As Integer = 0 To Me.Count - 1
                ' Compares position by position with CUserInfo.Equals, so the same users in a
                ' different order are unequal. The other collection's element is the receiver.
                If (objInfo.Item(idx).Equals(Me.Item(idx)) = False) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' ユーザー数取得
        ''' </summary>
        ''' <returns>User登録件数</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim entryCount As Integer = 0
            For index As Integer = 0 To Count - 1
                ' Counts only Registered users. Modified, Appended and Deleted users are not
                ' counted even though IsEntry treats them as entries.
                If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    entryCount += 1
                End If
            Next index

            Return entryCount
        End Function

        ''' <summary>
        ''' 登録状態を確認する
        ''' </summary>
        ''' <returns>True:エラー有 False:エラー無</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first user whose flag is OnError or OnErrorDuplicate. An empty
            ' collection returns False.
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsError = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 更新状態を確認する
        ''' </summary>
        ''' <returns>True:更新有 False:更新無</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as one user is Modified, Appended or Deleted.
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsEdited = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            For index As Integer = 0 To Me.Count - 1
                If index <> listIdx AndAlso Me.Item(index).IsDeleted = False Then
                    ' Skips the user at listIdx and users flagged Deleted, then compares AuthData
                    ' with CardAuthID as a string.
                    If Me.Item(index).UserAuthData.AuthData = CardAuthID Then
                        ' A matching card ID on another active user makes the result False.
                        Return False
                    End If
                End If
            Next
            ' Reached only when no other non-deleted user holds the same AuthData, including when
            ' the collection is empty.
            Return True
        End Function

        ''' <summary>
        ''' Returns the same constant as CTrackInfoCollection.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV42"
        End Function

        ''' <summary>
        ''' Returns a copy built by Copy, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Adds no values, so serialization through this interface records only the type.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Same as Count, exposed through ICopyPastable.
            Return Count
        End Function

#End Region

    End Class


End Namespace
