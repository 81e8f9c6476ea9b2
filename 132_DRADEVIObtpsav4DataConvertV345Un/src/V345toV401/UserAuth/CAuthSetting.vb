' Converts a V345 user-authentication setting into the V401 form. ConvertItem walks the nested
' groups (common mode, auth mode with its server setting and function limits, card mode, and the
' public user) and copies each value across, renaming one server type. ConvertList builds each
' Active Directory domain entry for ConvertItem. The destination is filled in place when supplied
' and created otherwise. Its nested groups are written into rather than replaced, except the
' domain list, which is rebuilt on every call.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V345toV401.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' コピー(1項目コピー)
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns></returns>
        ''' <remarks>コピー先がNULLなら新規オブジェクトを作成して返す。</remarks>
        Public Shared Function ConvertItem(ByVal source As V34.Device.UserAuth.CAuthSetting, ByRef dest As V40.Device.UserAuth.CAuthSetting) As V40.Device.UserAuth.CAuthSetting
            ' Loop counter for the Active Directory domain list below.
            Dim index As Integer = 0
            ' Since dest is ByRef, a newly created setting also goes back through the argument;
            ' CConvertDevice passes Nothing here to get a fresh object.
            If dest Is Nothing Then
                dest = New V40.Device.UserAuth.CAuthSetting()
            End If
            With dest
                ' ■認証共用設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' ■認証モード
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    With .ServerSetting
                        ' The V345 value "NdsOverTcpIp" becomes "Nds" in V401; any other value,
                        ' including Nothing, is copied as is, so a source already holding "Nds"
                        ' stays "Nds".
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new one holding a converted copy
                        ' of every source entry, in order, so entries on an existing dest are
                        ' dropped rather than merged.
                        .ActiveDirectoryDomainInfoList = New V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For index = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        ' The server-side function limits copy the same six permission flags as
                        ' the public user's limits below, unchanged.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        End With
                    End With
                End With
                ' ■カードモード
                With .TrackMode
                    ' Only the track type is carried over for card mode.
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName

                    ' The overwrite-password flag and the password are copied exactly as stored,
                    ' with no transformation.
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
                    End With

                    ' Each print limit copies both its value and its on/off flag, so a limit value
                    ' is kept even while the limit is switched off.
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

                    ' Only the send flag is copied for colour sending.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Makes a new V401 domain entry carrying the source's index, entry and domain name; the
        ''' source fields are read directly, so source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim newEntry As New V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With newEntry
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return newEntry
        End Function

    End Class

End Namespace
