' Converts Ver3.22 device data objects into their Ver5.3 counterparts by building new destination
' objects and copying or translating each field. DataDatatoV53 is the entry point for device data:
' it fills the address book and, when authentication is present, hands the auth settings to
' CAuthSetting.ConvertItem and the user and track collections to their own converters.
' CAuthSetting.ConvertItem uses CCommon to map edit flags and turn "True"/"False" text into
' Booleans. Its ConvertList overloads build the Active Directory domain list and a fixed 20-slot
' authentication server list. All methods are Shared and keep no state; converters with a ByRef
' dest create it when it is Nothing, so the caller's variable receives the new object.
Namespace V322toV53
    ''' <summary>
    ''' Both methods build a new Ver5.3 object on each call and only read from their source
    ''' argument.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報 Ver3.22→Ver5.3　変換処理
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV322.CDevice) As DataObjectV53.CDevice
            ' Copies the six identifying fields one to one with no translation; _Device must not
            ' be Nothing, since its members are read directly.
            Dim objDevice As New DataObjectV53.CDevice
            With objDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objDevice
        End Function



        '2011/11/11 追加
        ''' <summary>
        ''' デバイスデータ 機器情報 Ver3.22→Ver5.3　変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             , ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            ' The result always has a non-Nothing Address, even when the source has none, so later
            ' code can read obj.Address without a check; Authentication is only set when the
            ' source carries one.
            Dim obj As New DataObjectV53.Device.CDeviceData
            ' Passed ByRef to CAuthSetting.ConvertItem below; being Nothing makes that method
            ' create a fresh CAuthSetting, which ends up both in this variable and in
            ' .AuthSetting.
            Dim objAu_Common As DataObjectV53.Device.UserAuth.CAuthSetting = Nothing

            obj.Address = New DataObjectV53.Device.CAddress()
            ' Both levels are checked, so a missing address or abbreviation list leaves the new
            ' CAddress with whatever AbbrCollection its constructor gives.
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If


            ' Without source authentication, obj.Authentication keeps whatever the new CDeviceData
            ' sets, and none of the user, track or auth-setting conversions run.
            If source.Authentication IsNot Nothing Then
                obj.Authentication = New DataObjectV53.Device.CAuthentication



                With obj.Authentication
                    ' AuthSetting is converted unconditionally here, so
                    ' source.Authentication.AuthSetting and all its sub-objects must be present;
                    ' ConvertItem reads them without checks.
                    .AuthSetting = DataConvertV60.UnityToUnity.V322toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, objAu_Common)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        ' The application options flow only into the user conversion, and the
                        ' monochrome flag only into the track conversion; an absent source
                        ' collection leaves the destination collection untouched.
                        .UserCollection = DataConvertV60.UnityToUnity.V322toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If

                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = DataConvertV60.UnityToUnity.V322toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With

            End If

            Return obj

        End Function
    End Class
End Namespace

Namespace V322toV53.Common

    ''' <summary>
    ''' Shared helpers that the auth-setting converter uses to translate enum values and text flags
    ''' between the two versions.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 状態コード取得
        ''' </summary>
        ''' <param name="objEditFlag">Ver3.22の状態コード</param>
        ''' <returns>Ver5.3の状態コード</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Left unassigned, so any source value not listed below returns the default (zero)
            ' value of the Ver5.3 enum instead of raising an error.
            Dim enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each case maps a Ver3.22 flag to the Ver5.3 member of the same name, e.g. Deleted
            ' returns Deleted; the match is by member name, not by numeric value.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate


                    '-- 2013/07/08 Add
                    '-- 2013/07/08 Add
                    '-- 2013/07/08 Add
                    '-- 2013/07/08 Add

            End Select
            Return enmEditFlag
        End Function

        ''' <summary>
        ''' True or False Stringを返す
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so both Nothing and empty text
            ' return False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True"/"False" in any letter case and numeric text (for example
                ' "0" gives False and "1" gives True); any other text throws InvalidCastException
                ' to the caller.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace

Namespace V322toV53.DeviceManagement

    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' デバイス管理情報 Ver3.22→Ver5.3　変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Returns dest, creating an empty one when the caller passes Nothing; no fields are
            ' read from source, so the result holds only a new object's defaults or the caller's
            ' existing values.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest

            End With
            Return dest

        End Function
    End Class
End Namespace
Namespace V322toV53.UserAuth


    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定テーブル Ver3.22→Ver5.3　変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
            ' intIndex is shared by both loops below; intIndex2 holds the next free server slot
            ' number for the padding step.
            Dim intIndex As Integer = 0
            Dim strAuthType As String

            Dim intIndex2 As Integer
            Dim objWork As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo



            ' Because dest is ByRef, the instance created here also comes back through the
            ' caller's variable; an existing dest is updated in place and keeps its values for
            ' fields not written below.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CAuthSetting
            End If
            With dest
                ' An edit flag that GetEditFlag does not list becomes the Ver5.3 enum's default
                ' value.
                .EditFlag = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                '=== 20130722 START 不具合修正
                'Common_Mode
                With .CommonMode
                    ' Every source sub-object read from here on is dereferenced without a Nothing
                    ' check, so all must exist; on dest the same sub-objects must already exist,
                    ' since the With blocks write into them rather than creating them.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                '認証モード
                With .AuthMode
                    ' The auth type is kept in a local so the server-list branch further down can
                    ' test it while the With blocks point at the nested server setting.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        With .FunctionLimit
                            ' The Is* flags come from the source text fields via ChengeBoolean,
                            ' while the *2 values below come from the source's Boolean properties;
                            ' the two sets are read independently of each other.
                            .IsEnablePrint = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in the source and are copied without
                            ' conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            '新規
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            '新規
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            '新規
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            '新規
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            '新規
                        End With
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Every domain entry is copied into a fresh list regardless of auth type;
                        ' passing Nothing as dest makes the ByRef overload create a new entry for
                        ' each one.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(intIndex), Nothing))
                        Next
                        ' Slot 1 is the first free slot when no primary server is added; each
                        ' branch below moves it past the entries it adds.
                        intIndex2 = 1

                        ' The server list is always rebuilt, and the branches plus the padding
                        ' loop always leave exactly 20 entries in it.
                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Only the "Server" auth type gets a primary server entry; any other auth
                        ' type, or a server type other than the three below, leaves intIndex2 at
                        ' 1, so the list is filled with 20 blank slots.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the source's
                                    ' default domain text, while Nds and Ntlm always point at slot
                                    ' "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' The primary entry built from ServerSetting takes Index "1"
                                    ' and is marked as registered.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    intIndex2 = 2


                                    ' Example: 3 domain entries give the primary plus 3 and
                                    ' intIndex2 = 5, so padding adds slots 5 to 20 for 20 in
                                    ' total; with 25 entries only indexes 0 to 18 are added,
                                    ' intIndex2 reaches 21 and no padding runs.
                                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If intIndex < 19 Then '最大登録数20 ただし1件目は上で登録済み
                                            ' Added entries keep the Index text of their source
                                            ' entry rather than the slot counter, so their
                                            ' numbering follows the source data.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                                            intIndex2 = intIndex2 + 1
                                        End If
                                    Next

                                ' Nds and Ntlm add just the primary entry, so padding starts at
                                ' slot 2 and adds 19 blank entries.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex2 = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intIndex2 = 2
                            End Select
                        End If

                        ' Padding entries carry only their slot number as text, e.g. "2" through
                        ' "20" after a single primary entry.
                        If intIndex2 <= 20 Then
                            For intIndex = intIndex2 To 20
                                objWork = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objWork.Index = intIndex.ToString
                                .AuthenticationServerInfoList.Add(objWork)
                            Next
                        End If

                    End With
                End With

                'Track_Mode
                With .TrackMode
                    ' The track type and the public user's identity fields below are copied as
                    ' they are, with no translation.
                    .TrackType = source.TrackMode.TrackType
                End With

                '公共ユーザー管理
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .TotalPrint
                        ' LimitOn, Print and Send text flags go through ChengeBoolean, so empty
                        ' text becomes False; Limit values are copied unchanged.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With
                    With .ColorPrint
                        .IsLimitOn = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'PrintSet
                        '修正を分かりやすく
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' When the function is enabled but neither colour nor black-and-white
                            ' printing is set, EnablePrint2 is not assigned and keeps the value
                            ' dest already had.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Same rule as print, keyed on the print-send flag; the
                        ' enabled-but-no-print case again leaves EnablePrintSend2 as it was.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'ScanSet
                        '新規追加　新データだと機能の有効無効と色設定の機能が分かれている
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print colour flags, not the send flag, and has the same
                        ' unassigned case when neither print flag is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send mirrors scan and is keyed on the fax-send enable flag and the
                        ' colour send flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                End With
            End With
            ' Returns the same object that was stored into the caller's ByRef dest.
            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain entry field by field; dest is created when Nothing and, being ByRef,
        ''' also comes back through the caller's variable (ConvertItem passes a literal Nothing, so
        ''' only the return value is used there).
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If


            With dest
                ' Entry is assigned directly here, unlike the server-info overload, which parses
                ' it with ChengeBoolean.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Builds the primary server entry in slot "1" for the source's server type; the server
        ''' name comes from the field that identifies that type: the domain for ActiveDirectory, the
        ''' tree for Nds and the NTLM domain for Ntlm.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CServerSetting) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objCAuthenticationServerInfoList As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objCAuthenticationServerInfoList
                ' A server type outside the three cases returns a new entry with none of these
                ' fields set; ConvertItem only calls this under the same three cases.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        ' 2012/02/04 ADD
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' SetEditFlag turns a Registered flag on the new entry into Appended; any
                        ' other flag stays as the new object set it.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        ' For Nds both tree and context are copied into NdsInfo, while ServerName
                        ' holds only the tree.
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)
                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)
                End Select
            End With
            Return objCAuthenticationServerInfoList
        End Function

        ''' <summary>
        ''' Turns one Active Directory domain entry into a server entry. Entry is converted
        ''' through ChengeBoolean, so empty text reads as unregistered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objCAuthenticationServerInfoList As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With objCAuthenticationServerInfoList
                ' The slot number comes from the source entry's Index text, so entries added by
                ' ConvertItem keep the source's numbering.
                .Index = source.Index
                ' Entry text other than empty, "True"/"False" or a number makes ChengeBoolean
                ' throw, which aborts the whole settings conversion.
                .IsEntryInfo = DataConvertV60.UnityToUnity.V322toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                ' 2012/02/04 ADD
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return objCAuthenticationServerInfoList
        End Function

        ''' <summary>
        ''' Takes the flag ByRef; when a caller passes a property such as .EditFlag, VB reads it,
        ''' passes a temporary and writes the result back through the property setter.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            '-- 2013/07/08 Add
            Select Case enmEditFlag
                ' Only Registered is changed, to Appended; every other value, including Modified
                ' and Deleted, comes back as it went in.
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub
    End Class
End Namespace
