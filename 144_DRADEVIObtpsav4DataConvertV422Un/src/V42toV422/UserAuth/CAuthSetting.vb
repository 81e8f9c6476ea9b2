' Converts V42 user authentication settings into the V422 model. ConvertItem walks the nested
' groups: restriction mode, authentication mode with its server setting and per-server function
' limits, department ID mode, and the public user with its function limits and print counters. It
' copies each value and uses ConvertList for every Active Directory domain entry. Values pass
' through unchanged except the server type, where one V42 name is rewritten. The destination is
' reused when supplied and created when Nothing is passed, as CConvertDevice does.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace V42toV422.UserAuth
Public Class CAuthSetting

#Region "ConvertItem"
    ''' <summary>
    ''' 機能制限をコピー
    ''' </summary>
    ''' <remarks>認証設定の各種機能制限をコピーする。</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting) As DataObjectV422.Device.UserAuth.CAuthSetting
        'List用インデックス
        Dim listIndex As Integer = Nothing

        'コレクション初期化
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.CAuthSetting
        End If

        ' Sub-groups such as CommonMode and AuthMode are filled in place through the objects dest
        ' already exposes; only dest itself may be created here.
        With dest
            '制限設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証設定
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'サーバー設定
                With .ServerSetting
                    'サーバー種類
                    If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                        ' The V42 value NdsOverTcpIp becomes Nds in V422; any other server type is
                        ' copied as is.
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
                    ' The domain list is always replaced, so a reused dest keeps no stale entries.
                    ' The loop then converts each source entry in order, e.g. two V42 entries give
                    ' two new V422 entries at indexes 0 and 1.
                    .ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For listIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(listIndex)))
                    Next listIndex
                    'サーバー種類毎機能制限
                    With .FunctionLimit
                        ' These twelve function limit flags are copied again for the public user
                        ' below, so a member added to the V422 limit class has to be copied in
                        ' both places.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                    End With
                End With
            End With


            '部門ID認証設定
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            'パブリックユーザー設定
            With .PublicUserSetting
                ' Public user identity and track values, including the password and its overwrite
                ' flag, are copied as given.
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

                '機能制限
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                End With

                'トータルプリントカウント
                With .TotalPrint
                    ' Print counters keep the V42 limits and switch states; the total counter has
                    ' no IsPrint flag, unlike the mono and color counters.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'モノクロプリントカウント
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'カラープリントカウント
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'カラー送信制限
                With .ColorSend
                    ' Only the IsSend flag of the color send restriction is carried over.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

            End With

        End With

        Return dest
    End Function

#End Region

#Region "リスト系コンバート"

    ''' <summary>
    ''' Creates a fresh V422 domain entry holding the index, entry value and domain name of one V42
    ''' entry; ConvertItem calls it once per list item.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
