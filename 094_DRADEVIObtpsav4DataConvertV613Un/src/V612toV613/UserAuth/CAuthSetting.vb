' Converts the V612 authentication setting into the V613 one. ConvertItem fills a destination,
' creating it if Nothing, in four parts: common mode, auth mode with its server setting and
' function limits, track mode, and public user setting. Most values are copied unchanged. The
' exceptions: "DeviceAndServer" is replaced by the default auth type, five server function limits
' are rebuilt from "Off" strings, and "UserSelect" is resolved through IsNeedTrack. ConvertList
' converts one Active Directory domain entry and is called for each entry of the domain list.
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.UserAuth.Parameter


Namespace V612toV613.UserAuth

    Public Class CAuthSetting

#Region "DataObject方法"

        ''' <summary>
        ''' 認証設定コンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsNeedTrack">新規認証,スキャンtoBOX[ON/OFF]であればTrueをもたらす</param>
        ''' <returns></returns>
        ''' <remarks>V612->V613</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV613.Device.UserAuth.CAuthSetting

            ' Loop index for the domain list below.
            Dim i As Integer = 0

            ' dest is ByRef, so a setting created here reaches the caller too. The nested With
            ' blocks write into dest's CommonMode, AuthMode, ServerSetting, FunctionLimit,
            ' TrackMode and PublicUserSetting in place. These must be non-Nothing, as must the
            ' matching parts of source.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CAuthSetting
            End If

            With dest

#Region "CCommonMode"

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
#End Region

#Region "CAuthMode"

                ' A source AuthType of "DeviceAndServer" is replaced by the source's
                ' DefaultAuthType. Any other value is copied as is.
                With .AuthMode

                    '既存のデータが"DeviceAndServer"だったら"DefaultAuthType"を設定する
                    If source.AuthMode.AuthType = "DeviceAndServer" Then

                        '※V406のノウハウ
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        '※V406のノウハウ
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced with a new one, so entries already on dest
                        ' are dropped. Each source entry is converted by ConvertList in index
                        ' order, and an empty source list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
                            '機能制限のデフォルトはここでは触らない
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' Inside this With the dot refers to the source limits, which is why
                            ' dest is written through its full path. Only the exact value "Off"
                            ' gives False; any other value gives True. For example, a source with
                            ' EnablePrint2 = "Off" and IsEnablePrint = True yields IsEnablePrint =
                            ' False.
                            With source.AuthMode.ServerSetting.FunctionLimit

                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If


                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With

                        End With

                    End With
                End With

#End Region

#Region "CTrackMode"
                ' The track type is copied first and then tested on the destination. Only
                ' "UserSelect" is rewritten: to "OnWithUserAuthentication" when IsNeedTrack is
                ' True, and to "None" otherwise. DataDatatoV613 supplies IsNeedTrack from the
                ' application option.
                With .TrackMode
                    'チェック処理
                    .TrackType = source.TrackMode.TrackType

                    'UserSelectの場合
                    If .TrackType = "UserSelect" Then

                        '本当はNewAuth、FTPtoBOX以外はNone

                        If IsNeedTrack Then

                            'トラック利用(カード使用)
                            .TrackType = "OnWithUserAuthentication"

                        Else
                            'トラック利用なし
                            .TrackType = "None"

                        End If

                    End If
                End With
#End Region

#Region "CAuthUserSetting"
                '①パスワードを上書:101101_UserAuth.CUser.Convert
                '②パスワードは上書きしない。CVスクリプトの設定は消えてしまう。
                ' もしくは。CAuthUserSetting.Convert(source,Nothing)
                '既存と変わってしまう-> しかし、スクリプト設定をする新しいプラグインには CAuthUserSetting.Convertを利用する

                '変換タイミング
                'BulkIn/BulkOut:上記①
                'プラグイン利用（V407以降）:上記③

                '３．パブリックユーザ設定
                With .PublicUserSetting

                    '１.権限ユーザーと同じ変換処理
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName

                    ' OverWritePassword and Password both come from the source, so whether the
                    ' stored password is overwritten follows the V612 setting.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password

                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    '(1.11._TotalPrint仕様)
                    With .TotalPrint
                        ' Total, black-and-white and color print limits and their on flags are
                        ' copied without range checks.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '(1.12.1._BwPrint仕様)
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '(1.12.2._ColorPrint仕様)
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '(1.12.3._ColorSend仕様)
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' Unlike the server function limits above, the public user's EnablePrint,
                    ' EnableScan, EnablePrintSend, EnableCopy and EnableFaxSend are copied as is,
                    ' with no "Off" test.
                    With .FunctionLimit
                        '機能制限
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
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With

                End With
#End Region

            End With

            ' Returns the same object that dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' アクティブディレクトリドメイン情報コレクションコンバート
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns name="CActiveDirectoryDomainInfoList"></returns>
        ''' <remarks>V612->V613</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Converts a single domain entry into a new V613 object with the same Index, Entry and
            ' ActiveDirectoryDomain. source must not be Nothing.
            Return New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}

        End Function
#End Region
    End Class

End Namespace
