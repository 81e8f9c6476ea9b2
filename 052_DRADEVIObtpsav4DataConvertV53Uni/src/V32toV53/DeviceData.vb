' Converts device records from the v3.2 data model into the v5.3 model: identity fields, the
' address abbreviation collection, and the authentication block with its settings, users and
' tracks. DataDatatoV53 is the entry point for device data and hands each part to a converter,
' among them CAuthSetting.ConvertItem, which walks the whole authentication settings tree field by
' field. Text flags from the old model become Booleans through CCommon.ChengeBoolean, and edit
' flags are mapped value by value through CCommon.GetEditFlag. The authentication-server list is
' rebuilt from the old server settings and padded with empty slots indexed up to 20.
Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ObjV53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports ObjV53CEnum = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports Cv32 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V32toV53
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V32Par = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V53Dev = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V53Par = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V32_BackupData = DRADEVIO.bt.psa.v3.BackupV32
Imports V53_BackupData = DRADEVIO.bt.psa.v4.BackupV53

Namespace V32toV53
    '*********************************************************************
    '* <Description>
    '*   本機構成情報をAWN本機情報クラスに変換します。
    '* </Description>
    '*********************************************************************
    Public Class CConvertDevice
        ''' <summary>
        ''' Copies the six identity properties (firmware version, host and MAC address, model name,
        ''' system name and system object id) one to one into a new v5.3 device; no value is changed
        ''' on the way.
        ''' </summary>
        Public Shared Function DevicetoV53(ByVal _Device As v3.DataObjectV32.CDevice) As ObjV53.CDevice

            Dim _device53 = New ObjV53.CDevice

            _device53.FWVersion = _Device.FWVersion
            _device53.HostAddress = _Device.HostAddress
            _device53.MacAddress = _Device.MacAddress
            _device53.ModelName = _Device.ModelName
            _device53.SysName = _Device.SysName
            _device53.SysObjectId = _Device.SysObjectId

            Return _device53

        End Function

        ''' <summary>
        ''' Builds v5.3 device data from v3.2 data. Address is always created, but its abbreviation
        ''' collection is filled only when both the source address and its collection exist.
        ''' Authentication stays Nothing when the source has none; when it exists, the settings are
        ''' always converted, while users and tracks are converted only if their collections are
        ''' present.
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal source As v3.DataObjectV32.Device.CDeviceData, _
                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As ObjV53Device.CDeviceData

            Dim dest = New ObjV53Device.CDeviceData

            With dest

                .Address = New ObjV53Device.CAddress
                If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = Cv32.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
                If Not source.Authentication Is Nothing Then
                    .Authentication = New ObjV53Device.CAuthentication
                    ' Passing the literal Nothing to the ByRef dest makes ConvertItem allocate a
                    ' new settings object; the result reaches this property only through the
                    ' return value, since a literal has no variable to be written back to.
                    .Authentication.AuthSetting = UnityToUnity.V32toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        ' The application options go only to the user conversion; tracks and
                        ' settings are converted without them.
                        .Authentication.UserCollection = UnityToUnity.V32toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .Authentication.TrackCollection = UnityToUnity.V32toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End If

            End With

            Return dest

        End Function


    End Class
End Namespace

Namespace V32toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each v3.2 edit flag to the v5.3 member of the same name. The local is never
        ''' assigned, so a value matching none of the cases returns the v5.3 enum's default, its
        ''' zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As ObjV53CEnum.EEditFlag


            Dim _enmEditFlag As ObjV53CEnum.EEditFlag

            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return ObjV53CEnum.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return ObjV53CEnum.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return ObjV53CEnum.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return ObjV53CEnum.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return ObjV53CEnum.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return ObjV53CEnum.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return ObjV53CEnum.EEditFlag.OnErrorDuplicate
            End Select

            Return _enmEditFlag

        End Function

        ''' <summary>
        ''' Turns a text flag into a Boolean. An empty string gives False, and so does Nothing,
        ''' because VB compares Nothing equal to the empty string; any other text goes through
        ''' CType, so True or False in any letter case and numeric text (non-zero is True) convert,
        ''' while other text throws an InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '****************************************************************
            ' <Description>
            '   booleanに変換する。NULLはFalse
            '   
            ' </Description>
            '****************************************************************

            Dim _blnItem As Boolean

            If strParam = "" Then
                _blnItem = False
            Else
                _blnItem = CType(strParam, Boolean)
            End If

            Return _blnItem

        End Function

    End Class
End Namespace

Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' Returns the given destination, creating one when Nothing is passed, so the caller always
        ''' receives an instance; because dest is ByRef, a caller that passed a variable also gets
        ''' the new instance written back into it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V32_BackupData.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As V53_BackupData.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V53_BackupData.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New V53_BackupData.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest

        End Function

    End Class

End Namespace

Namespace V32toV53.UserAuth
    Public Class CAuthSetting
#Region "□　メソッド　-------------------------------------------------------"
        '****************************************************************
        ' <Description>
        '   認証・権限　@@設定変換処理
        '   
        ' </Description>
        '
        ' <Param name="source">変換元データオブジェクト</Param>
        ' <Param name="dest">変換先データオブジェクト</Param>
        '****************************************************************
        Public Shared Function ConvertItem(ByVal source As V32.CAuthSetting, _
                                           ByRef dest As V53.UserAuth.CAuthSetting) As V53.UserAuth.CAuthSetting
            '使用変数
            Dim _intCnt As Integer = 0

            ' dest is created when Nothing is passed and then filled in place. Every nested group
            ' (CommonMode, AuthMode, ServerSetting, TrackMode, PublicUserSetting) is written
            ' through With blocks, so those child objects must already exist on the destination,
            ' and source must carry each matching group, or the member access throws.
            If dest Is Nothing Then
                dest = New V53.UserAuth.CAuthSetting
            End If

            With dest

                '---- 認証・権限　@@設定
                .EditFlag = Cv32.Common.CCommon.GetEditFlag(source.EditFlag)

                '-- 共通設定
                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction
                    ' Common-mode flags are text in v3.2; empty or Nothing text becomes False
                    ' here.
                    .IsNoAuthPrintOn = Cv32.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Cv32.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With

                '-- 認証方式設定
                Dim _strAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local because the server-list logic further down,
                    ' inside the nested ServerSetting block, needs it to decide whether any server
                    ' entries are built.
                    _strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    .IsPublicUser = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                    .IsBoxAdmin = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    '-- サーバー設定
                    With .ServerSetting

                        With .FunctionLimit
                            .IsEnablePrint = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Cv32.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' ScanToUsb is already a Boolean in both models, so it is copied
                            ' directly instead of going through ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The text levels ending in 2 come from the source's Boolean IsEnable
                            ' properties, not from the string flags converted just above: True
                            ' gives "All" and False gives "Off"; the server-side limits never
                            ' produce "BlackOnly".
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        ' The raw server-type text and the per-type domain, tree and context
                        ' values are copied as they are, alongside the server list built below
                        ' from the same values.
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        '-- Active Directory 設定 [認証機能の動作中には[
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain

                        '-- NTLM 設定
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain

                        '-- Nds 設定 [認証機能の動作中には[
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '-- Active Directory情報【AuthPrintのみ使用】 [登録確認ダイアログで使用] 'R3 No.0156対応(AuthPrintの場合)
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' Every source domain entry is copied, with no cap, through the ByRef
                        ' ConvertList overload; a source list with zero entries leaves this list
                        ' empty, and a Nothing source list would throw on Count.
                        .ActiveDirectoryDomainInfoList = New V53Par.CActiveDirectoryDomainInfoList
                        For _intCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_intCnt), Nothing))
                        Next

                        '-- AuthenticationServerInfoList 設定
                        Dim _intCount As Integer = 1
                        Dim _intIdx As Integer

                        Dim _strCheckServer As String

                        .AuthenticationServerInfoList = New V53Par.CAuthenticationServerInfoList
                        ' Server entries are built only when the auth type is exactly "Server";
                        ' for any other type, or for a server type none of the cases match,
                        ' _intCount stays 1 and the padding loop fills all 20 slots with empty
                        ' placeholders.
                        If _strAuthType = "Server" Then

                            _strCheckServer = source.AuthMode.ServerSetting.ServerType
                            Select Case _strCheckServer

                                Case "ActiveDirectory"

                                    ' For Active Directory the default server is the default
                                    ' domain name, while Nds and Ntlm set it to "1", the index
                                    ' given to the first entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                    ' Entry 1 always comes from the main server setting; setting
                                    ' _intCount to 2 afterwards makes it point at the next free
                                    ' slot.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    _intCount = 2

                                    For _intIdx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domain entries are taken, so together
                                        ' with entry 1 the list holds at most 20. Example: 3
                                        ' domains add entries 2 to 4 and leave _intCount at 5; 25
                                        ' domains stop after 19 and leave _intCount at 21, which
                                        ' skips the padding.
                                        If _intIdx < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_intIdx)))
                                            _intCount += 1
                                        End If
                                    Next


                                Case "Nds"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    _intCount = 2

                                Case "Ntlm"

                                    .DefaultServer = "1"

                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                                    _intCount = 2

                            End Select

                        End If

                        '残りの配列数を考慮し、マージ処理を行う
                        If _intCount <= 20 Then
                            Dim _objAuthenticationServerInfo As V53Par.CAuthenticationServerInfo
                            ' Pads with empty entries whose Index is the slot number, so the list
                            ' ends with 20 items. Example: after Nds or Ntlm _intCount is 2, so
                            ' slots 2 to 20 are added, 19 placeholders; with 3 AD domains, slots 5
                            ' to 20 are added, 16 placeholders.
                            For _intIdx = _intCount To 20
                                _objAuthenticationServerInfo = New V53Par.CAuthenticationServerInfo
                                _objAuthenticationServerInfo.Index = _intIdx.ToString
                                .AuthenticationServerInfoList.Add(_objAuthenticationServerInfo)
                            Next
                        End If
                        '------------------------------------------------------------------------------------

                    End With

                End With

                '-- Track方式設定
                With .TrackMode

                    .TrackType = source.TrackMode.TrackType

                End With

                '---- 公開ユーザー初期値[認証登録でのユーザー設定に対する初期値。]設定
                With .PublicUserSetting

                    .AuthNo = source.PublicUserSetting.AuthNo

                    'ユーザー種別,アドレス
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address

                    'ユーザー本体情報
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    'Track ID[認証方式がTrackの場合TrackID名設定
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'Functionの制限有無
                    With .FunctionLimit

                        .IsEnablePrint = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print, print-send and copy levels depend on the source's Boolean IsPrint
                        ' properties for color and black-and-white: color wins and gives "All",
                        ' black-and-white alone gives "BlackOnly". If the function is enabled but
                        ' neither is set, the field is not assigned and keeps whatever value the
                        ' destination already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax use the color-send permission instead and always assign a
                        ' value: color allowed gives "All", otherwise "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then

                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                    'Total Print
                    With .TotalPrint

                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' Limit values are copied as they are, while their on/off and permission
                        ' text flags go through ChengeBoolean, so an empty flag means off.
                        .IsLimitOn = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

                    End With

                    'B/W
                    With .BwPrint

                        .IsLimitOn = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    'Color
                    With .ColorPrint

                        .IsLimitOn = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    'scan
                    With .ColorSend

                        .IsSend = Cv32.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                    End With

                End With

            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the index, entry text and domain name of one domain record into a v5.3 domain
        ''' record, creating it when dest is Nothing; the entry flag stays text here, unlike in the
        ''' overload that builds server entries.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V32Par.CActiveDirectoryDomainInfo, _
                                            ByRef dest As V53Par.CActiveDirectoryDomainInfo) _
                                            As V53Par.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New V53Par.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds the first authentication-server entry from the main server setting. Each of the
        ''' three known server types gives Index "1", marks the entry as in use and fills the server
        ''' name and its type-specific info; any other server type returns an entry with only its
        ''' default values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V32Par.CServerSetting) As V53Par.CAuthenticationServerInfo

            Dim _objCAuthenticationServerInfo As New V53Par.CAuthenticationServerInfo

            With _objCAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"

                        ' ActiveDirectoryInfo, NdsInfo and NtlmInfo are written through directly,
                        ' so a new CAuthenticationServerInfo must already hold these child
                        ' objects.
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        '編集フラグに削除は無し
                        SetEditFlag(.EditFlag)

                    Case "Nds"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree

                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        '編集フラグに削除は無し
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain

                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        '編集フラグに削除は無し
                        SetEditFlag(.EditFlag)
                End Select
            End With

            Return _objCAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' Turns one v3.2 domain record into a server entry of type ActiveDirectory, keeping the
        ''' source index as given and converting its entry text through ChengeBoolean, so an empty
        ''' Entry means not in use.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V32Par.CActiveDirectoryDomainInfo) As V53Par.CAuthenticationServerInfo

            Dim _objCAuthenticationServerInfo As New V53Par.CAuthenticationServerInfo

            With _objCAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = Cv32.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain

                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                '共通Entry状態においてEditFlagは常にNochange指定
                '既存で引き渡されたサーバーでEditFlagが作成の場合(Complete)はGPDPから作成と主張してくるため、ここで書き換え。別のサーバーが作られるのを防ぐ
                SetEditFlag(.EditFlag)

            End With

            Return _objCAuthenticationServerInfo

        End Function

        ''' <summary>
        ''' The flag is passed ByRef; when callers pass the EditFlag property, VB copies its value
        ''' in and writes the result back to the property after the call. Only Registered is
        ''' matched; flags other than Registered come back unchanged.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As ObjV53CEnum.EEditFlag)
            Select Case enmEditFlag
                Case ObjV53CEnum.EEditFlag.Registered
                    enmEditFlag = ObjV53CEnum.EEditFlag.Registered
            End Select
        End Sub
#End Region

    End Class
End Namespace
