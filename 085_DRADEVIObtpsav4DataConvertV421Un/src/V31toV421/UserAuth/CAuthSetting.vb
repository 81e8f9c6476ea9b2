' Converts a version 3.1 user-authentication setting object into its version 4.2.1 counterpart.
' ConvertItem drives the conversion, copying the common, auth-mode, card-reader and public-user
' settings, and calls the ConvertList overloads to build each list entry. For server
' authentication it also builds an authentication server list from the primary server settings and
' the Active Directory domain rows, then pads that list with blank numbered entries up to index
' 20. SetEditFlag changes each generated server entry from Registered to Modified.
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V31toV421.Common

Namespace V31toV421.UserAuth
''' <summary>
''' 認証設定クラスのコンバートを行うモジュールです。
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定クラスコンバート処理
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト</param>
    ''' <param name="dest">変換後データオブジェクト</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting) _
                                                 As psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting
        Dim iRet As Integer = 0

        ' The caller may pass Nothing. Because dest is ByRef, the instance created here is handed
        ' back through the argument as well as returned.
        If dest Is Nothing Then
            dest = New psa.v4.DataObjectV421.Device.UserAuth.CAuthSetting
        End If

        '■編集フラグ転写
        With dest
            ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            '■認証共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                ' Source flags go through CCommon.ChengeBoolean before they reach the Is-prefixed
                ' target properties. The same pattern is used for the flags further down.
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With

            Dim authType As String

            '■認証方式設定
            With .AuthMode
                ' The auth type is kept in a local variable because inside the nested With
                ' .ServerSetting block a leading dot refers to the server setting, and the later
                ' test for "Server" runs there.
                authType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                '■サーバー設定
                With .ServerSetting
                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                    End With

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list replaces any existing one, so converting into a reused dest does
                    ' not append duplicates. Every source domain row is copied here with no limit,
                    ' through the two-argument overload, which creates a fresh item because
                    ' Nothing is passed.
                    .ActiveDirectoryDomainInfoList = New psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For iRet = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iRet), Nothing))
                    Next
                    ' wkCnt holds the next free server slot. It stays 1 unless a recognised server
                    ' type below adds entries.
                    Dim wkCnt As Integer = 1
                    ' The list is recreated for the same reason as the domain list above.
                    .AuthenticationServerInfoList = New psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    ' Only Server authentication with ActiveDirectory, Nds or Ntlm adds real
                    ' entries. Any other auth type or server type leaves the list to the padding
                    ' below, which gives 20 blank entries with indexes 1 to 20.
                    If authType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            Case "ActiveDirectory"
                                ' For Active Directory the default server is the default domain
                                ' name. Nds and Ntlm use "1" instead, which is the Index their
                                ' primary entry gets from ConvertList.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                                ' The primary entry built from the server settings fills slot 1,
                                ' so wkCnt moves to 2.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                wkCnt = 2
                                For rowIndex As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' At most 19 domain rows are copied, so together with the
                                    ' primary entry the list holds no more than 20 entries.
                                    ' Example: with 25 rows, rows 0 to 18 are added, wkCnt ends at
                                    ' 21 and no padding follows.
                                    If rowIndex < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(rowIndex)))
                                        wkCnt += 1
                                    End If
                                Next
                            Case "Nds"
                                .DefaultServer = "1"
                                ' Nds and Ntlm add only the primary entry. The domain list is not
                                ' read for them here.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                wkCnt = 2
                            Case "Ntlm"
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                wkCnt = 2
                        End Select
                    End If
                    ' Pads the server list with blank entries numbered wkCnt through 20. wkCnt is
                    ' the next free slot: 1 when nothing was added, 2 after the primary server,
                    ' plus one per copied domain. Example: Active Directory with 3 domains gives
                    ' wkCnt 5, so blanks 5 to 20 are added, 20 entries in all. The padding runs
                    ' only while wkCnt is at most 20.
                    If wkCnt <= 20 Then
                        For rowIndex As Integer = wkCnt To 20
                            ' Each blank entry gets only its Index, as a string. Its other fields
                            ' keep whatever the constructor gives them.
                            Dim serverList As psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = New psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            serverList.Index = rowIndex.ToString
                            .AuthenticationServerInfoList.Add(serverList)
                        Next
                    End If

                End With

            End With

            '■カードリーダー使用設定
            With .TrackMode
                ' The card-reader type is copied unchanged.
                .TrackType = source.TrackMode.TrackType
            End With

            ''■パブリックユーザー設定
            With .PublicUserSetting
                ' The public-user identity fields, including the password, are copied as they are.
                ' Only the on/off flags in the nested groups go through ChengeBoolean.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                '■機能制限
                With .FunctionLimit
                    .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                End With

                '■総印刷累計設定
                With .TotalPrint
                    ' In each print group, the numeric limits are copied unconverted while their
                    ' switch flags are converted.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With

                '■白黒印刷
                With .BwPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                '■カラー印刷
                With .ColorPrint
                    .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                '■カラー送信
                With .ColorSend
                    .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

        End With

        ' The returned object is the same instance left in dest.
        Return dest

    End Function

    ''' <summary>
    ''' ドメインリストの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList( _
                                          ByVal source As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                          ByRef dest As psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                          ) As psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' This follows the same ByRef pattern as ConvertItem. A new item is created only when
        ' Nothing is passed; otherwise the given item is overwritten in place.
        If dest Is Nothing Then
            dest = New psa.v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With dest
            ' Entry is copied as it stands here. The server-info overload for domain rows converts
            ' it with ChengeBoolean instead.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ADのサーバーをリストにコピー
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList( _
                                          ByVal source As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
                                          ) As psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Always returns a new entry. A ServerType outside the three cases yields an entry with
        ' none of these fields set, though ConvertItem calls this only for those three.
        Dim dest As psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = _
            New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"
                    ' The primary server takes Index "1", which matches the DefaultServer value
                    ' "1" that ConvertItem sets for Nds and Ntlm.
                    .Index = "1"
                    .IsEntryInfo = True
                    ' For Active Directory the server name is the primary domain name itself.
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    ' EditFlag is a property, so VB copies it into the ByRef parameter and writes
                    ' the updated value back after the call.
                    SetEditFlag(.EditFlag)

                Case "Nds"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Nds"
                    ' Nds entries are named by their tree, and the context is stored alongside it.
                    .ServerName = source.NdsTree
                    .NdsInfo.NdsTree = source.NdsTree
                    .NdsInfo.NdsContext = source.NdsContext
                    SetEditFlag(.EditFlag)

                Case "Ntlm"
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    ' Ntlm entries are named by their domain, and that domain is also stored in
                    ' the Ntlm details.
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain
                    SetEditFlag(.EditFlag)

            End Select
        End With

        Return dest

    End Function

    ''' <summary>
    ''' ADのサーバーをリストにコピー
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList( _
                                         ByVal source As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                         ) As psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim dest As psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo = _
            New DataObjectV421.Device.UserAuth.Parameter.CAuthenticationServerInfo()

        With dest
            .Index = source.Index
            ' Unlike the primary entry, IsEntryInfo follows the row's Entry flag instead of being
            ' forced to True, and Index comes from the row rather than being fixed at "1".
            .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Promotes a Registered flag to Modified and leaves any other value as it is. Example: an
    ''' entry whose flag reads Registered on entry leaves marked Modified, while one already
    ''' Modified is untouched.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                enmEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
    End Sub

End Class
End Namespace
