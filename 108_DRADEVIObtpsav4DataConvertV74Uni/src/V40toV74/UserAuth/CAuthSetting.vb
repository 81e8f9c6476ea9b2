' Converts a V40 user-authentication setting into its V74 form. ConvertItem walks the common mode,
' auth mode, server setting, track mode and public user setting, copying plain values, turning V40
' string flags into Booleans through ChengeBoolean, and deriving the V74 "All"/"BlackOnly"/"Off"
' strings from V40 enable and color flags. The ConvertList overloads build V74 AD domain entries
' and authentication server entries, which ConvertItem uses to fill a server list that always ends
' up with exactly 20 entries. SetEditFlag marks each new server entry whose flag is Modified as
' Appended instead.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V40toV74.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V40toV74.Common.CCommon
Imports v40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V40toV74.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' source and every nested object it reaches are dereferenced without checks, so none may be
    ''' Nothing; dest is ByRef, so a new object created when it is Nothing also reaches the caller,
    ''' and that same object is returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v40.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As v74.Device.UserAuth.CAuthSetting) _
                                    As v74.Device.UserAuth.CAuthSetting
        ' One counter shared by the three list loops below.
        Dim iCount As Integer = 0

        If dest Is Nothing Then : dest = New v74.Device.UserAuth.CAuthSetting : End If

        '-------------------------------------------------------------------------------
        'Parameter.CAuthSetting
        '-------------------------------------------------------------------------------
        With dest
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                .IsNoAuthPullScanOn = ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
            End With
            'AuthModeを先に保持
            With .AuthMode
                ' Kept in a local so the server-list step further down can test it from inside the
                ' nested With blocks; only the exact text "Server" adds real server entries there.
                Dim strAuthType As String = source.AuthMode.AuthType
                .AuthType = source.AuthMode.AuthType
                .IsListOn = ChengeBoolean(source.AuthMode.ListOn)
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = ChengeBoolean(source.AuthMode.PublicUser)
                .IsBoxAdmin = ChengeBoolean(source.AuthMode.BoxAdmin)

                With .ServerSetting
                    With .FunctionLimit
                        'V40追加項目設定 S
                        .IsEnablePrint = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        ' The IsEnable values in this block are parsed from the V40 string members
                        ' (EnablePrint and so on), while the V74 "2" strings below read the V40
                        ' Boolean members (IsEnablePrint and so on), so the two sets come from
                        ' different source members.
                        .IsEnableScan = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        .IsEnableFaxSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableCopy = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        .IsEnablePrintSend = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableBox = ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                        'v30V41追加
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        'V74追加項目設定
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
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '旧バージョンのActiveDirectoryDomainInfoをADドメイン情報にコピー
                    .ActiveDirectoryDomainInfoList = New v74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' Every V40 AD domain entry is copied into the V74 domain list whatever the
                    ' auth type; with an empty source list the For 0 To -1 loop runs zero times.
                    ' Passing Nothing makes the two-argument ConvertList create each entry.
                    For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount), Nothing))
                    Next

                    '認証サーバー設定情報に值を設定

                    Dim icnt As Integer = 1
                    ' icnt is the index of the next blank filler entry; it starts at 1 so that,
                    ' with no real server entry, the fillers take indexes 1 to 20.
                    .AuthenticationServerInfoList = New v74.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                    ' Only the "Server" auth type adds real entries, and only for ActiveDirectory,
                    ' Nds or Ntlm; any other case leaves icnt at 1 and the list gets 20 fillers.
                    If strAuthType = "Server" Then
                        Select Case source.AuthMode.ServerSetting.ServerType
                            ' The server-setting entry comes first with index "1", then up to 19
                            ' domain entries, with icnt counting past each one. Example: 3 domains
                            ' give entries 1 to 4, icnt ends at 5, and fillers 5 to 20 follow, 20
                            ' entries in all.
                            Case "ActiveDirectory"  'ActiveDirectory
                                '認証サーバー設定ADドメイン情報
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                icnt = 2

                                For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' The cap of 19 (iCount 0 to 18) keeps the list at 20 together
                                    ' with the first entry; later domains stay only in
                                    ' ActiveDirectoryDomainInfoList.
                                    If iCount < 19 Then
                                        ' The one-argument overload returns a server entry whose
                                        ' Index comes from the source domain entry, not from icnt.
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCount)))
                                        icnt += 1
                                    End If
                                Next
                            ' The Nds entry from ConvertList sets only IsEntryInfo = False and the
                            ' edit flag, keeping the V74 values for index, type and name.
                            Case "Nds"  'Nds
                                '認証サーバー設定Nds情報
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                icnt = 2
                            Case "Ntlm" 'Ntlm
                                '認証サーバー設定Ntlm情報
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                icnt = 2
                        End Select
                    End If

                    ' With 19 or more domains icnt reaches 21 and no filler is added; otherwise
                    ' each index from icnt up to 20 gets a blank entry.
                    If icnt <= 20 Then
                        For iCount = icnt To 20
                            ' A filler carries only its Index, as a string, on top of a newly
                            ' constructed V74 entry.
                            Dim objAuthenticationServerInfo As New v74.Device.UserAuth.Parameter.CAuthenticationServerInfo
                            objAuthenticationServerInfo.Index = iCount.ToString
                            .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                        Next
                    End If
                End With
            End With
            .TrackMode.TrackType = source.TrackMode.TrackType

            With .PublicUserSetting
                ' Public user fields from AuthNo to IconID are copied unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                With .FunctionLimit
                    'V40追加項目設定 S
                    .IsEnablePrint = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                    .IsEnableScan = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                    .IsEnablePrintSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                    .IsEnableCopy = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                    .IsEnableFaxSend = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                    .IsEnableBox = ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                    'V74追加項目設定
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' These checks read the V40 IsPrint Booleans on source, so they do not
                        ' depend on the dest ColorPrint and BwPrint values set further down.
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send look only at ColorSend: with the function enabled, no
                    ' color send gives "BlackOnly", so these two strings are always assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy is governed by the print flags, not by the send flag.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        Else
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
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

                ' Limits are copied as they are; only the on/off flags pass through ChengeBoolean.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                End With
                With .BwPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                    .IsPrint = ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' Only the send flag of ColorSend is carried over.
                .ColorSend.IsSend = ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
            End With
        End With

        ' Returns the same object now held in the caller's dest.
        Return dest
    End Function

#Region "ActiveDirectoryListのコピー"

    ''' <summary>
    ''' AD情報を変換して返す
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                ByRef dest As v74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                As v74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' dest is ByRef and is created when Nothing, which is how ConvertItem's calls with a
        ' Nothing argument get a new entry.
        If dest Is Nothing Then : dest = New v74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo : End If

        With dest
            ' Index, Entry and domain are copied unchanged; unlike the one-argument overload,
            ' Entry is not parsed into a Boolean here.
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

    ''' <summary>
    ''' サーバー種別情報を変換して返す
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v40.Device.UserAuth.Parameter.CServerSetting) _
                                                            As v74.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' A new entry is built on every call; source.ServerType picks which fields are filled, and
        ' any other type returns the entry with only its constructed values.
        Dim dest As New v74.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            Select Case source.ServerType
                Case "ActiveDirectory"                                                  'ActiveDirectory
                    ' The primary AD entry takes index "1", the first slot of the 20-entry list
                    ' that ConvertItem builds, and uses the domain as its server name.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerName = source.ActiveDirectoryDomain
                    .ServerType = "ActiveDirectory"
                    .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                    With dest
                        ' ByRef lets SetEditFlag update dest.EditFlag in place; for a property VB
                        ' copies the value in and writes the result back.
                        Call SetEditFlag(.EditFlag)
                    End With
                ' Nds fills no index, type or name, unlike the other two cases.
                Case "Nds"                                                              'Nds
                    .IsEntryInfo = False
                    With dest
                        Call SetEditFlag(.EditFlag)
                    End With

                Case "Ntlm"                                                             'Ntlm 
                    ' Ntlm mirrors the AD case but takes its server name and domain from
                    ' NtlmDomain.
                    .Index = "1"
                    .IsEntryInfo = True
                    .ServerType = "Ntlm"
                    .ServerName = source.NtlmDomain
                    .NtlmInfo.NtlmDomain = source.NtlmDomain

                    With dest
                        Call SetEditFlag(.EditFlag)
                    End With
            End Select
        End With

        Return dest

    End Function

#Region "ActiveDirectoryListのコピー"
    ''' <summary>
    ''' AD情報を変換して返す
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v74.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' Each call builds a new server entry from one AD domain entry, so ConvertItem can add it
        ' straight to the server list.
        Dim dest As New v74.Device.UserAuth.Parameter.CAuthenticationServerInfo
        With dest
            .Index = source.Index
            ' Entry goes through ChengeBoolean, so an empty value reads as False.
            .IsEntryInfo = ChengeBoolean(source.Entry)
            .ServerType = "ActiveDirectory"
            .ServerName = source.ActiveDirectoryDomain
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            ' Same edit-flag step as for the server-setting entries, so a Modified flag becomes
            ' Appended.
            Call SetEditFlag(.EditFlag)
        End With

        Return dest
    End Function
#End Region

#Region "EditFlagの設定"
    ''' <summary>
    ''' Only Modified is changed, to Appended; every other value is left as it is.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As v74.Device.Common.CEnumDefine.EEditFlag)
        Select Case enmEditFlag
            Case v74.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = v74.Device.Common.CEnumDefine.EEditFlag.Appended     'EditAdd  -> Add
        End Select
    End Sub
#End Region
#End Region
End Class
End Namespace
