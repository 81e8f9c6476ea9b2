' Converts 3.1 authentication settings into the 6.4 layout. ConvertItem walks the common mode,
' user-authentication mode, server settings, track mode and public-user settings. It turns text
' flags into Booleans through CCommon.ChengeBoolean and derives the newer All/BlackOnly/Off
' function-limit strings from the source's Boolean properties. The ConvertList overloads build
' list items: Active Directory domain entries, and authentication server entries made either from
' the primary server setting or from one domain. For each recognised server type, the server-entry
' builders pass the entry's edit flag through SetEditFlag. ConvertItem leaves exactly 20 server
' entries, filling unused slots with index-only placeholders.
Option Strict On
Option Explicit On
Option Infer On

Imports System
Imports System.Linq
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V31toV64.UserAuth
Public Class CAuthSetting

  ''' <summary>
  ''' 認証オプション移行処理
  ''' </summary>
  ''' <param name="source">認証オプション(V31)</param>
  ''' <returns>認証オプション(V64)</returns>
  ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V31.Device.UserAuth.CAuthSetting, ByRef dest As V64.Device.UserAuth.CAuthSetting) As V64.Device.UserAuth.CAuthSetting

        ' lngCount01 is the loop index for three loops. lngCount02 is the next 1-based slot to
        ' fill in the 20-entry server list.
        Dim lngCount01 As Integer = 0
        Dim lngCount02 As Integer
        Dim strAuthType As String

        ' A caller may pass an existing object to fill. With Nothing, a new one is created and is
        ' also handed back through ByRef. In a reused object, fields not assigned below keep their
        ' previous values.
        If dest Is Nothing Then
      dest = New V64.Device.UserAuth.CAuthSetting
    End If

        With dest
            ' The source and every nested setting object read below must be non-null; none of them
            ' is checked.
            .EditFlag = V31toV64.Common.CCommon.GetEditFlag(source.EditFlag)
            ''認証オプション
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = V31toV64.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = V31toV64.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            ''ユーザー設定
            '使用する認証基盤のタイプ設定
            With .AuthMode
                ' The auth type is kept here for the server-list decision below, where only
                ' "Server" produces real server entries.
                strAuthType = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                With .ServerSetting
                    With .FunctionLimit
                        'ローカル認証設定機能制限
                        .IsEnablePrint = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = V31toV64.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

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

                    End With

          .ServerType = source.AuthMode.ServerSetting.ServerType
          .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
          .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
          .NdsTree = source.AuthMode.ServerSetting.NdsTree
          .NdsContext = source.AuthMode.ServerSetting.NdsContext
          .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    '既定認証サーバーに設定するアクティブディレクトリドメイン
          .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    'アクティブディレクトリドメインリスト
                    .ActiveDirectoryDomainInfoList = New V64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list is rebuilt from scratch, so items already in a reused dest
                    ' are dropped. Every source domain is copied, with no cap, and Nothing as dest
                    ' makes ConvertList create each item.
                    For lngCount01 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(lngCount01), Nothing))
                    Next

                    '認証基盤サーバーリスト
                    lngCount02 = 1
                    ' Starting at 1 means no slot is filled yet; each branch below moves
                    ' lngCount02 past the entries it adds.
                    .AuthenticationServerInfoList = New V64.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                    Dim strServerType As String
                    ''アクティブディレクトリサーバー
                    If strAuthType = "Server" Then

                        strServerType = source.AuthMode.ServerSetting.ServerType
                        ' For Active Directory, slot 1 holds the primary server and up to 19
                        ' domains fill slots 2 to 20. For example, 3 domains give 4 entries and
                        ' lngCount02 = 5; 25 domains stop at 19 and leave lngCount02 = 21.
                        If strServerType = "ActiveDirectory" Then

                            ' Here DefaultServer takes the default domain name, whereas the Nds
                            ' and Ntlm branches use "1".
                            .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))

                            lngCount02 = 2
                            For lngCount01 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                ' Domains after the 19th are skipped although the loop still
                                ' visits them. Domain entries keep their source Index rather than
                                ' the slot number in lngCount02.
                                If lngCount01 < 19 Then
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(lngCount01)))
                                    lngCount02 += 1
                                End If
                            Next

                        ElseIf strServerType = "Nds" Then
                            ' Nds and Ntlm have only the primary entry in slot 1, so padding
                            ' starts at slot 2.
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            lngCount02 = 2

                        ElseIf strServerType = "Ntlm" Then
                            .DefaultServer = "1"
                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                            lngCount02 = 2

                        End If
                    End If
                    'データの20個にみたない場合は、ダミーのデータを作成する

                    Dim objCAuthenticationServerInfo As V64.Device.UserAuth.Parameter.CAuthenticationServerInfo
                    ' Placeholders fill slots lngCount02 through 20, each holding only its slot
                    ' number as Index. After Nds, slots 2 to 20 get 19 placeholders. When AuthType
                    ' is not "Server", or the server type is unrecognised, lngCount02 stays 1 and
                    ' all 20 entries are placeholders. At 21 the For loop would run zero times
                    ' anyway.
                    If lngCount02 <= 20 Then
                        For lngCount01 = lngCount02 To 20
                            objCAuthenticationServerInfo = New V64.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objCAuthenticationServerInfo.Index = lngCount01.ToString
                            .AuthenticationServerInfoList.Add(objCAuthenticationServerInfo)
                        Next
                    End If
                End With
            End With
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            'パブリックユーザー
            With .PublicUserSetting
                ' Public-user identity, password and track fields are copied as they are.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                With .FunctionLimit
                    'ローカル認証設定機能制限
                    .IsEnablePrint = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                    ' Print gives "All" when colour printing is allowed, "BlackOnly" when only
                    ' black-and-white is allowed, and "Off" when print is disabled. If print is
                    ' enabled but neither kind is allowed, EnablePrint2 is not assigned and keeps
                    ' dest's existing value.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send and copy follow the same colour and black-and-white rule as
                    ' print, including leaving the value unassigned when neither kind of printing
                    ' is allowed.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send depend only on colour sending. When enabled, they give
                    ' "All" with colour send and "BlackOnly" otherwise, so they are always
                    ' assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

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
                '累積プリント（トータル劣化枚数：必須項目）)
                With .TotalPrint
                    ' Limits are copied unchanged; only the LimitOn, Print and Send flags are
                    ' converted from text.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                'モノクロプリント
                With .BwPrint
                    .IsLimitOn = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'カラープリント
                With .ColorPrint
                    .IsLimitOn = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    ' Dest's IsPrint is set here from the source text, after the *2 grading above,
                    ' which read the source's own Boolean IsPrint instead.
                    .IsPrint = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'カラー送信
                With .ColorSend
                    .IsSend = V31toV64.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With
        End With

        Return dest

    End Function

  ''' <summary>
  ''' アクティブディレクトリドメインリスト移行処理
  ''' </summary>
  ''' <param name="source">アクティブディレクトリドメインリスト(V31)</param>
  ''' <returns>アクティブディレクトリドメインリスト(V64)</returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertList(ByVal source As V31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    ' Uses the same reuse-or-create pattern as ConvertItem. Index, Entry and the domain name are
    ' copied as text; unlike the server-entry overload, Entry is not converted to a Boolean.
    If dest Is Nothing Then
      dest = New V64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    End If
    With dest
      .Index = source.Index
      .Entry = source.Entry
      .ActiveDirectoryDomain = source.ActiveDirectoryDomain
    End With

    Return dest
  End Function


    ''' <summary>
    ''' 認証基盤サーバーリスト移行処理
    ''' </summary>
    ''' <param name="source">認証基盤サーバーリスト(V31)</param>
    ''' <returns>認証基盤サーバーリスト(V64)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V31.Device.UserAuth.Parameter.CServerSetting) As V64.Device.UserAuth.Parameter.CAuthenticationServerInfo
        ' Builds the slot-1 server entry from the primary server setting; which fields are set
        ' depends on ServerType.
        Dim objTmp As New V64.Device.UserAuth.Parameter.CAuthenticationServerInfo
        Dim strServerType As String

        With objTmp

            strServerType = source.ServerType
            ' Active Directory and Ntlm entries get Index "1", are marked as entries and use the
            ' domain as server name. The Nds entry sets only IsEntryInfo to False and the edit
            ' flag. An unrecognised type returns the object with nothing set.
            If strServerType = "ActiveDirectory" Then

                'アクティブディレクトリ
                .Index = "1"
                .IsEntryInfo = True
                .ServerName = source.ActiveDirectoryDomain
                .ServerType = "ActiveDirectory"
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                ' The property is passed ByRef, so VB copies it in and writes the result back
                ' after the call; this is how the Registered-to-Modified change reaches the entry.
                SetEditFlag(.EditFlag)

            ElseIf strServerType = "Nds" Then

                'Nds
                .IsEntryInfo = False
                SetEditFlag(.EditFlag)

            ElseIf strServerType = "Ntlm" Then
                .Index = "1"
                .IsEntryInfo = True
                .ServerType = "Ntlm"
                .ServerName = source.NtlmDomain
                .NtlmInfo.NtlmDomain = source.NtlmDomain
                SetEditFlag(.EditFlag)

            End If

        End With

        Return objTmp

    End Function


    ''' <summary>
    ''' アクティブディレクトリドメインリスト移行処理
    ''' </summary>
    ''' <param name="source">アクティブディレクトリドメインリスト(V31)</param>
    ''' <returns>認証基盤サーバーリスト(V64)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V64.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Builds a server entry from one AD domain and keeps the source Index. Entry goes
        ' through ChengeBoolean, which maps empty text to False.
        Dim objTmp As New V64.Device.UserAuth.Parameter.CAuthenticationServerInfo

        With objTmp
            'アクティブディレクトリ
            .Index = source.Index
            .IsEntryInfo = V31toV64.Common.CCommon.ChengeBoolean(source.Entry)
            ' The server type is fixed to ActiveDirectory whatever the primary server type is,
            ' because the input here is always a domain item.
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(.EditFlag)

        End With

        Return objTmp

    End Function

  ''' <summary>
  ''' Only Registered is changed, to Modified; any other flag passes through unchanged. The
  ''' parameter is ByRef so callers can pass the field to update directly.
  ''' </summary>
  Private Shared Sub SetEditFlag(ByRef enmEditFlag As V64.Device.Common.CEnumDefine.EEditFlag)
    Select Case enmEditFlag
      Case Is = V64.Device.Common.CEnumDefine.EEditFlag.Registered
        enmEditFlag = V64.Device.Common.CEnumDefine.EEditFlag.Modified
    End Select
  End Sub

End Class
End Namespace
