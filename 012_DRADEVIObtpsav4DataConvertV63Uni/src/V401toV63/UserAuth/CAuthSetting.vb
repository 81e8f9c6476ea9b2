' Converts the V401 user authentication setting into the V63 one. ConvertItem copies the common,
' authentication, tracking and public user sections into an existing or new destination. It
' renames one server type and rebuilds the Active Directory domain list through ConvertList, which
' converts a single domain entry. For both the server and the public user function limits, it also
' derives V63 string settings such as EnableCopy2 from V401 booleans. The server values come from
' the function flags alone, while the public user values also depend on its colour print and
' colour send settings.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V401toV63.Common.CCommon
Imports System.Data.SqlTypes

Namespace V401toV63.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem( _
        ByVal source As v4.DataObjectV401.Device.UserAuth.CAuthSetting, _
        ByRef dest As v4.DataObjectV63.Device.UserAuth.CAuthSetting _
        ) As v4.DataObjectV63.Device.UserAuth.CAuthSetting

        Dim index As Integer
        index = 0

        ' Passing Nothing, as the device converter does, makes this create the destination; since
        ' dest is ByRef, the caller's variable is updated too.
        If (dest Is Nothing) Then
            dest = New v4.DataObjectV63.Device.UserAuth.CAuthSetting
        End If

        With dest
            '共通
            With .CommonMode
                '認証回数エラー
                .LimitAction = source.CommonMode.LimitAction

                'ジョブ登録なし印刷可否 
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn

                'ジョブ登録なし回収可否
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                ' Authentication mode values are copied as they are, with no mapping between
                ' versions.
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                '認証（サーバー）
                With .ServerSetting
                    ' Only the value NdsOverTcpIp is renamed to Nds; any other server type,
                    ' including Nothing, is copied unchanged.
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
                    '2013/01/08 ADD Start For bizhub_PRO_1100 Kerberos対応
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new one, so entries already in dest
                    ' are dropped. Each source entry is then converted and appended in order, and
                    ' an empty source list leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next
                    '2013/01/08 ADD End   For bizhub_PRO_1100 Kerberos対応

                    With .FunctionLimit
                        '前の機能版の後ろに項目を追加した機能版はCheckboxをそのまま引き継ぎ
                        '機能を減らした機能版はCheckboxの状態をそのまま引き継ぎ、各群プルダウン対応部分は後のパラメーターにおいて挙動を吸収
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        'DataMigration用にコンバート時に設定

                        'Copy
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'Scan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'Print
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'FaxSend
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        ' EnablePrint2 follows IsEnablePrint, while EnablePrintSend2 above follows
                        ' IsEnablePrintSend.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With
                End With
            End With

            ' Only the tracking type is carried over for the track mode.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            '公開ユーザー情報
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The password and its overwrite flag are copied as stored.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                ' The total print limit and its switch are copied separately from the black and
                ' colour limits below.
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'BW印刷枚数
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'Color印刷枚数
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'Color送信
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '機能別利用制限
                With .FunctionLimit
                    '前の機能版の後ろに項目を追加した機能版はCheckboxをそのまま引き継ぎ
                    '機能を減らした機能版はCheckboxの状態をそのまま引き継ぎ、各群プルダウン対応部分は後のパラメーターにおいて挙動を吸収
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    'DataMigration用にコンバート時に設定
                    '印刷
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    '印刷(プルスキャンによる回収)
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    '送信
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'コピー
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'ファクス送信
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

        Return dest
    End Function

    ''' <summary>
    ''' Converts one Active Directory domain entry into a new V63 entry by copying its index, entry
    ''' and domain, so the source object is not shared with the result.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim ret As New v4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With ret
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return ret

    End Function

End Class
End Namespace
