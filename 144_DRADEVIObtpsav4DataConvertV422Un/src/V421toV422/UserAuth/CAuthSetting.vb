' Converts V421 user-authentication settings to V422. ConvertItem walks the setting tree (common
' mode, authentication mode with its server settings, tracking mode and public user account) and
' copies each field into the matching V422 object. It calls ConvertList once per Active Directory
' domain entry. The only value it changes is the server type, where NdsOverTcpIp becomes Nds;
' everything else, passwords included, is copied as is.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV422.UserAuth
Public Class CAuthSetting

    '*****************************************
    ''' <summary>
    ''' 認証情報をV421からV422へ変換する
    ''' </summary>
    ''' <param name="source">旧認証情報</param>
    ''' <returns>新認証情報</returns>
    ''' <remarks></remarks>
    '*****************************************
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting) As DataObjectV422.Device.UserAuth.CAuthSetting

        Dim ix As Integer = 0
        ' A Nothing dest gets a new setting, which also reaches the caller through ByRef;
        ' otherwise the passed object is updated and returned.
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.CAuthSetting
        End If

        ' The nested objects below (CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode,
        ' PublicUserSetting and the print and send limits) are written into rather than created,
        ' so dest must already hold each one, and the source must have the same parts.
        With dest

            ' 共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                ' サーバー設定
                With .ServerSetting
                    ' A source value of exactly NdsOverTcpIp is stored as Nds, and any other
                    ' string passes through unchanged, so Nds itself also stays Nds.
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
                    ' The domain list is always replaced with a new one, so entries already on
                    ' dest are dropped; each source entry is converted by ConvertList and appended
                    ' in order, and an empty source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For ix = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' ActiveDirectoryDomainInfoList
                        .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(ix)))
                    Next

                    ' ブロック機能一覧
                    With .FunctionLimit
                        ' Each of the eight function-block flags is copied one to one; the public
                        ' user block below copies the same eight in a different order, which has
                        ' no effect because each is a separate property.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                    End With
                End With
            End With

            ' 部門管理設定
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' 公用アカウント設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The overwrite flag and the password are copied independently, so a stored
                ' password is carried over whichever way the flag is set.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                ' ブロック機能
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With

                ' 累積印刷
                With .TotalPrint
                    ' Each limit and its on/off flag are copied separately, so a limit value is
                    ' kept even when its flag is off.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                ' 白黒印刷
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' フルカラー印刷
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' カラースキャン送信
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
            End With

        End With

        Return dest
    End Function

    '*****************************************
    ''' <summary>
    ''' ActiveDirectoryDomainInfoをV421からV422へ変換する
    ''' </summary>
    ''' <param name="source">旧ActiveDirectoryDomainInfo</param>
    ''' <returns>新ActiveDirectoryDomainInfo</returns>
    ''' <remarks></remarks>
    '*****************************************
    Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Despite its name, ConvertList converts one domain entry, not a list: it returns a new
        ' V422 entry holding the source's Index, Entry and domain name, and the loop in
        ' ConvertItem calls it once per entry.
        Dim destItem As New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With destItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return destItem
    End Function

End Class
End Namespace
