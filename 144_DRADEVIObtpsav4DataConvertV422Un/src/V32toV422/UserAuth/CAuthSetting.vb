' Converts V32 user-authentication settings into the V422 model. ConvertItem copies the common,
' auth, track and public-user settings, turning V32 string flags into Booleans with
' CCommon.ChengeBoolean and edit flags with CCommon.GetEditFlag. For server authentication it
' builds the V422 server list from the single V32 server setting and its Active Directory domain
' list, using the ConvertList overloads for each entry. SetEditFlag turns a new entry's Modified
' flag into Registered. The list is then padded with blank entries, so it always ends with 20
' items.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace V32toV422.UserAuth

Public Class CAuthSetting


    ''' <summary>
    ''' dest is ByRef, so a target created here is also written back to the caller's variable. The
    ''' nested members of dest (CommonMode, AuthMode, ServerSetting, TrackMode, PublicUserSetting
    ''' and their children) are written without being created, so they must already exist on the
    ''' target. The loop counter i is shared by the three loops below.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As V4.DataObjectV422.Device.UserAuth.CAuthSetting) As V4.DataObjectV422.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        Dim iServer As Integer

        If dest Is Nothing Then
            dest = New V4.DataObjectV422.Device.UserAuth.CAuthSetting
        End If

        With dest
            '-- EditFlag を転写
            .EditFlag = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.GetEditFlag(source.EditFlag)

            '-- CommonMode データを転写継承クラスですでに対応されている
            .CommonMode.LimitAction = source.CommonMode.LimitAction
            ' V32 stores these switches as strings, so each goes through ChengeBoolean; an empty
            ' source value becomes False.
            .CommonMode.IsNoAuthPrintOn = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
            .CommonMode.IsNoAuthPullScanOn = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

            '-- AuthMode データを転写継承クラスですでに対応されている
            With .AuthMode
                Dim strAuthType As String

                ' The auth type is kept in a local because the server-list branch further down
                ' chooses its path on it once the inner With blocks have changed what the dot
                ' refers to.
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    'FunctionLimit(完全新項)
                    With .FunctionLimit
                        .IsEnablePrint = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        ' Unlike its sibling flags, the scan-to-USB flag is copied directly
                        ' instead of being parsed with ChengeBoolean.
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '-- CollectionBaseになっていても
                    '-- Listの準備をする場合は以下のスタイルを採用します
                    '-- ラジオ本体の場合は不要になることが多いですが
                    '-- データコレクションに含まれるクラスの場合は不可欠です
                    '-- ActiveDirectoryDomainInfoList追加
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    ' Every source domain is copied here with no cap. The server list below takes
                    ' at most 19 of them.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                    Next
                    '-- AuthenticationServerInfoList追加
                    iServer = 1
                    ' iServer holds the next free index in the server list. It stays 1 when the
                    ' auth type is not "Server" or the server type matches no case, and then the
                    ' list is filled with 20 blank entries.
                    .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                    ' Each case first adds the main server as entry "1" and sets iServer to 2.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name. For Nds and Ntlm it is the fixed index "1". For any other
                                ' type DefaultServer keeps the value the target already had.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iServer = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The i < 19 check caps the domain entries at 19, so with the
                                    ' main server the list never passes 20. For example, with 3
                                    ' domains the list holds the server plus 3 domain entries, and
                                    ' iServer ends at 5.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        iServer = iServer + 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iServer = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                iServer = 2
                        End Select
                    End If
                    ' The padding adds blank entries indexed iServer through 20, so every path
                    ' ends with exactly 20 entries. In the 3-domain example, entries "5" to "20"
                    ' are added. With 19 or more domains iServer reaches 21 and nothing is added.
                    If iServer <= 20 Then
                        Dim objSvrInfo As CAuthenticationServerInfo
                        For i = iServer To 20
                            objSvrInfo = New CAuthenticationServerInfo
                            objSvrInfo.Index = i.ToString()
                            .AuthenticationServerInfoList.Add(objSvrInfo)
                        Next
                    End If

                End With
            End With

            With .TrackMode
                '-- TrackMode データを転写
                .TrackType = source.TrackMode.TrackType
            End With

            '-- PublicUserSetting データを転写
            With .PublicUserSetting
                ' The public-user fields other than the flags below are copied value for value.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                'FunctionLimit(完全新項)
                With .FunctionLimit
                    .IsEnablePrint = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                '-- TotalPrint data を転写(個別管理からトータル管理へ)
                With .TotalPrint
                    ' The total-print limit is copied as is; only its on/off switch is parsed from
                    ' a string.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                With .BwPrint
                    .IsLimitOn = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        '-- データを返す
        Return dest
    End Function

    '-- ActiveDirectoryDomainInfo データ転写
    Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Same ByRef rule as ConvertItem: a Nothing target is replaced by a new object, which is
        ' also returned. Index, entry and domain are copied unchanged, with Entry kept in its V32
        ' form.
        If dest Is Nothing Then
            dest = New V4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        '-- データを返す
        Return dest
    End Function

    '-- AuthenticationServerInfoList追加
    Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As V4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the main server entry, always at index "1" with IsEntryInfo True. The server name
        ' comes from the field that matches the type: the AD domain, the NDS tree or the NTLM
        ' domain. A server type outside the three cases returns the blank object, but ConvertItem
        ' calls this only inside matching cases.
        Dim objServerInfo As New V4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With objServerInfo
            Select Case source.ServerType
                Case "ActiveDirectory"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    SetEditFlag(.EditFlag)
                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    .ServerName = source.NdsTree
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
        '-- データを返す
        Return objServerInfo
    End Function

    '-- AuthenticationServerInfoList追加
    Public Shared Function ConvertList(ByVal source As V3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Turns one V32 domain entry into a server-list entry. It keeps the source index and
        ' parses Entry into IsEntryInfo, so an empty Entry means False. Type and name are always
        ' set for Active Directory.
        Dim objServerInfo As New V4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo()
        With objServerInfo
            .Index = source.Index
            .IsEntryInfo = V4.DataConvertV422.UnityToUnity.V32toV422.Common.CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        '-- データを返す
        Return objServerInfo
    End Function

    '-- EditFlagを修正
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag)
        ' Only Modified is changed, to Registered; every other flag is left as it is. The callers
        ' pass the EditFlag property ByRef, and VB writes the changed value back into the property
        ' after the call.
        Select Case enmEditFlag
            Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Else
        End Select
    End Sub

End Class
End Namespace
