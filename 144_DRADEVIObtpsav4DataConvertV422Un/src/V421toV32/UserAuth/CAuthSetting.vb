' Converts user authentication settings from V421 to V32. ConvertItem copies the common mode, the
' auth mode with its server settings and function limits, the track mode and the public user
' settings into a destination object, and creates that object when it is Nothing. ConvertList
' converts a single Active Directory domain entry and is called once for each entry from
' ConvertItem. Nearly every value is copied unchanged; the one value rewritten is the server type
' "NdsOverTcpIp".
Imports DRADEVIO.bt.psa.v3

Namespace V421toV32.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' The nested With blocks write into sub-objects of dest (CommonMode, AuthMode,
        ''' ServerSetting, FunctionLimit and so on), so these must exist once dest is constructed.
        ''' Source members are read without checks for Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting) _
                                                      As DataObjectV32.Device.UserAuth.CAuthSetting
            ' Used only as the index for the Active Directory domain list loop below.
            Dim i As Integer = 0
            'Nothingならインスタンス化
            If dest Is Nothing Then dest = New DataObjectV32.Device.UserAuth.CAuthSetting
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    '履歴下部対応
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    '履歴下部対応
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    '対応(ExternalServer1対応 リスト有り/無し BoxAdmin有り/無し)
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' The V421 value "NdsOverTcpIp" is stored as "Nds" in V32. Any other
                        ' value, for example "Nds" itself, is passed through unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        ' The domain, tree, context and password-auth settings are copied as-is,
                        ' with no validation.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        'デフォルトドメイン設定追加対応
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' --- Valueに値を代入（'履歴下部対応）---
                        .ActiveDirectoryDomainInfoList = New DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list was replaced with a new one just above, so entries in a reused
                        ' dest are dropped. With 2 source entries, i runs 0 and 1, and each
                        ' converted entry is appended in source order. An empty source leaves the
                        ' list empty.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        Next i


                        ' These are the function limits under the server setting, separate from
                        ' the public user's own limits converted further below.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            '履歴下部対応Scan show/hide切り替え制御
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        End With
                    End With
                End With
                'TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                'PublicUser
                With .PublicUserSetting
                    ' Public user identity, password and track assignment are copied unchanged,
                    ' including the OverWritePassword flag.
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
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        '対応(box内player追加)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    ' Print limits and their on/off flags are copied without any range check.
                    ' Black-and-white and colour printing also carry an IsPrint flag that total
                    ' printing does not have.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '対応(PrintとScanの追加)
                    With .ColorSend
                        ' Only the IsSend flag of ColorSend is copied.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With
            End With

            Return dest

        End Function

        ' 履歴下部対応
        Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                       As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new V32 object is created on each call, so list entries never share an instance
            ' with the source or with each other.
            Dim CActiveDirectoryDomain_Param_Info As New DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With CActiveDirectoryDomain_Param_Info
                ' Index, Entry and domain name are copied unchanged. Because the caller adds
                ' results in source order, positions in the V32 list match those in the source
                ' list.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return CActiveDirectoryDomain_Param_Info
        End Function

    End Class
End Namespace
