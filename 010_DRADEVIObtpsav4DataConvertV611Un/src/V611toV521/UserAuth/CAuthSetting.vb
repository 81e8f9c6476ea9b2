' Converts V611 authentication settings into the V521 form. ConvertItem walks the whole setting
' tree: common mode, authentication mode with its server settings, track mode and the public user
' setting. It copies each value onto a destination that it creates when none is given, and it
' calls ConvertList once per Active Directory domain entry. Most fields are copied unchanged. The
' authentication type and five server function limits are the only values that are translated.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Namespace V611toV521.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            ' Loop counter for the Active Directory domain list below.
            Dim Index As Integer = 0

            ' With Nothing, a new object is created and, since dest is ByRef, also passed back
            ' through the argument. The nested parts (CommonMode, AuthMode, ServerSetting,
            ' FunctionLimit, TrackMode, PublicUserSetting) are filled in place, not created, so
            ' they must already exist on dest.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
            End If

            With dest
                '機器個別設定　＞　認証コレクション　＞　認証設定　＞　共通モード
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '機器個別設定　＞　認証コレクション　＞　認証設定　＞　認証モード
                With .AuthMode
                    ' Only "DeviceAndExtServer" is translated, to "Device". Every other value,
                    ' including "DeviceAndServer", is copied unchanged, so the first and last
                    ' branches have the same effect.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    '機器個別設定　＞　認証コレクション　＞　認証設定　＞　認証モード　＞　サーバー設定 
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '機器個別設定　＞　認証コレクション　＞　認証設定　＞　認証モード　＞　サーバー設定 ＞　Active　Directoryドメイン情報リスト
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V521 list is replaced with a fresh one before filling, so earlier
                        ' entries are dropped. Each source entry becomes a new converted entry at
                        ' the same position, and an empty source list gives an empty list.
                        For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(Index)))
                        Next
                        '機器個別設定　＞　認証コレクション　＞　認証設定　＞　認証モード　＞　サーバー設定　＞　機能制限
                        With .FunctionLimit
                            ' The five copies for print, scan, print-send, copy and fax-send are
                            ' overwritten by the string checks further down. The other flags keep
                            ' the values copied here.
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


                            ' Inside this block the implicit object is the source limit, which is
                            ' why the destination is named in full. Each value ending in 2 is
                            ' converted to a string: exactly "Off" gives False, and any other text
                            ' gives True, so "BlackOnly" becomes True. Because these checks run
                            ' after the plain copies, they decide the final values.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If CType(.EnablePrint2, String) = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If CType(.EnablePrintSend2, String) = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If CType(.EnableCopy2, String) = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If CType(.EnableScan2, String) = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If CType(.EnableFaxSend2, String) = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                        End With
                    End With
                End With

                '機器個別設定　＞　認証コレクション　＞　認証設定　＞　トラックモード
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                '機器個別設定　＞　認証コレクション　＞　認証設定　＞　一般ユーザ設定
                With .PublicUserSetting
                    ' The public user's number, type, address, name, password, overwrite flag,
                    ' track and icon values are copied without translation.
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
                    '機器個別設定　＞　認証コレクション　＞　認証設定　＞　一般ユーザ設定　＞　総印刷数設定
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '機器個別設定　＞　認証コレクション　＞　認証設定　＞　一般ユーザ設定　＞　モノクロ印刷数設定
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '機器個別設定　＞　認証コレクション　＞　認証設定　＞　一般ユーザ設定　＞　カラー印刷数設定
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '機器個別設定　＞　認証コレクション　＞　認証設定　＞　一般ユーザー設定 ＞　カラー送信数設定
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    '機器個別設定　＞　認証コレクション　＞　認証設定　＞　一般ユーザ設定　＞　機能制限
                    With .FunctionLimit
                        ' Unlike the server limits above, the public user's print, scan,
                        ' print-send, copy and fax-send limits are copied directly, with no "Off"
                        ' test.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts one Active Directory domain entry into a new V521 object, copying its index,
        ''' entry and domain. The source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim userList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            '機器個別設定　＞　認証コレクション　＞　認証設定　＞　認証モード　＞　サーバー設定 ＞　Active　Directoryドメイン情報リスト
            With userList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return userList
        End Function

    End Class
End Namespace
