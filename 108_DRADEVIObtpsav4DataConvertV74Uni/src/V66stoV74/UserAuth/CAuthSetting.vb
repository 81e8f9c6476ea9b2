' Converts V66s user-authentication settings into a V74 CAuthSetting in sections: common mode,
' authentication mode with server settings and function limits, track mode, and public-user
' settings. Most fields are copied directly, but three kinds of value are rewritten. A
' DeviceAndServer auth type is replaced by the source's default type, five server function-limit
' booleans are decided by the V66s string flags ending in 2, and a UserSelect track type is mapped
' according to IsNeedTrack. ConvertList converts a single Active Directory domain entry and is
' called once per source entry. The V74 sub-objects are filled in place, so dest must already
' contain them.
Imports CV66s = DRADEVIO.bt.psa.v4.DataObjectV66s
Imports CV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports CV30 = DRADEVIO.bt.psa.v4.DataObjectV30
Imports CV32 = DRADEVIO.bt.psa.v4.DataObjectV32

Namespace V66stoV74.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef: when it is Nothing, a new object is created and written back to the caller.
    ''' CConvertDevice passes Nothing and takes IsNeedTrack from
    ''' AppOption.BulkFunctionConvertUserSelect.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CV66s.Device.UserAuth.CAuthSetting, ByRef dest As CV74.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As CV74.Device.UserAuth.CAuthSetting
        Dim CntI As Integer = 0

        If dest Is Nothing Then
            dest = New CV74.Device.UserAuth.CAuthSetting
        End If

        With dest
            ' The three common-mode values are copied unchanged into the existing CommonMode of
            ' dest.
            With .CommonMode

                ' ・登録OFF時の制限動作
                .LimitAction = source.CommonMode.LimitAction
                ' ・過酷環境のため強制ONで動作
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                ' ・過酷環境のため強制ONで動作
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

            End With

            With .AuthMode

                ' ・認証モード:認証形式
                If (source.AuthMode.AuthType = "DeviceAndServer") Then
                    ' A source auth type of exactly "DeviceAndServer" is not carried over; dest
                    ' takes the source's DefaultAuthType instead. For example, DeviceAndServer
                    ' with a default of "Server" yields "Server", while any other auth type is
                    ' copied as it is.
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' ・認証モード:認証形式 - 登録ユーザーリスト表示有無
                .IsListOn = source.AuthMode.IsListOn
                ' ・認証モード:認証形式 - ログインユーザー名で印刷 - 印刷先
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                ' ・認証モード:認証形式 - かんたん機能パスワード入力画面 - 表示する
                .IsPublicUser = source.AuthMode.IsPublicUser
                ' ・認証モード:管理者
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'サーバー名はここ
                With .ServerSetting
                    ' ・認証モード:サーバー選択
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    ' ・認証モード:ADドメイン名
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    ' ・認証モード:NTLMドメイン名
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    ' ・認証モード:NDSツリー
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    ' ・認証モード:NDSコンテキスト
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    '--------------------------------------------------
                    ' ・認証モード:ログイン名とパスワードで認証
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    ' ・認証モード:新規で追加したドメイン名
                    ' ・認証モード:優先応答でサーバへ問い合わせるドメイン名
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' ・認証モード:ADドメイン名リスト
                    .ActiveDirectoryDomainInfoList = New CV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' The V74 domain list was just replaced with an empty one, so converted
                    ' entries are appended in source order without duplicating earlier contents; a
                    ' source list with zero entries leaves it empty.
                    For CntI = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(CntI)))
                    Next

                    With .FunctionLimit

                        ' These booleans are copied first, but IsEnablePrint, IsEnableScan,
                        ' IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend are replaced by the
                        ' string-flag block that follows. For those five, the V66s fields ending
                        ' in 2 decide the final value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                        ' The authentication-device, mobile-print, USB, browser and file-transfer
                        ' flags are not touched by the string-flag block, so their copied values
                        ' are final.
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint

                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                    End With

                    ' Only the exact string "Off" disables a function; any other value, such as
                    ' "On" or Nothing, sets the flag to True. For example, EnableCopy2 = "Off"
                    ' with IsEnableCopy = True in the source yields IsEnableCopy = False.
                    With source.AuthMode.ServerSetting.FunctionLimit
                        'Printのイネーブル判定 Add Start 20120117
                        If .EnablePrint2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnablePrintSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If .EnableCopy2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If .EnableScan2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If .EnableFaxSend2 = "Off" Then
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                        'Printのイネーブル判定 Add End 20120117
                    End With
                End With

            End With

            With .TrackMode
                ' The source track type is copied first and then checked, so only UserSelect is
                ' rewritten; every other type passes through unchanged.
                .TrackType = source.TrackMode.TrackType
                'トラック無しはOnWithUserAuthenticationに変更。
                If (.TrackType = "UserSelect") Then
                    ' UserSelect becomes OnWithUserAuthentication when the caller needs tracking
                    ' and None otherwise.
                    If (IsNeedTrack = True) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

            ' The public-user identity, address, password and dummy identification fields are
            ' copied straight across with no mapping.
            With .PublicUserSetting

                '2011.09.14 分岐の移植　---End
                ' ・カウンタNo.
                .AuthNo = source.PublicUserSetting.AuthNo
                ' ・ユーザー種別
                .UserType = source.PublicUserSetting.UserType
                ' ・アドレス帳 - 宛先
                .Address = source.PublicUserSetting.Address
                ' ・ユーザー名
                .UserName = source.PublicUserSetting.UserName
                ' ・上書き
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' ・パスワード
                .Password = source.PublicUserSetting.Password
                ' ・dummy:ユーザー 識別種別
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                ' ・dummy:ユーザー 識別ID
                .TrackID = source.PublicUserSetting.TrackID
                ' ・dummy:ユーザー 識別名
                .TrackName = source.PublicUserSetting.TrackName
                ' ・dummy:プログラムキーNo.
                .IconID = source.PublicUserSetting.IconID

                ' The limit values are copied as they are, without validating them against the
                ' range noted in the comments.
                With .TotalPrint
                    ' ・TotalPrint (制限値) [0000000-9999999,-----]
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    ' ・TotalPrint (制限ON/OFF) [On/Off]
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                ' ・黒色印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                ' ・黒色印刷の制限値設定:制限ON/OFF(Flag) [On/Off]
                ' ・黒色印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                With .BwPrint
                    ' The black-and-white and colour print sections each carry over the same three
                    ' members: the limit switch, the print permission and the limit value.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' ・カラー印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                ' ・カラー印刷の制限値設定:制限ON/OFF(Flag) [On/Off]
                ' ・カラー印刷の制限値設定:最大印刷枚数(Value) [0000000-9999999,-----]
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                ' ・カラー送信の制限値設定:制限ON/OFF(Flag) [On/Off]
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                ' ・かんたん機能パスワード入力画面 - 制限する機能(Print) [Off/On]
                ' ・かんたん機能パスワード入力画面 - 制限する機能(ScanToMe) [Off/On]
                ' ・かんたん機能パスワード入力画面 - 制限する機能(SendToMe) [Off/On]
                ' ・かんたん機能パスワード入力画面 - 制限する機能(Copy) [Off/On]
                ' ・かんたん機能パスワード入力画面 - 制限する機能(FaxToMe) [Off/On]
                With .FunctionLimit
                    ' Unlike the server function limits, the public-user Enable values are copied
                    ' directly into same-named members, with no "Off" check or conversion to
                    ' booleans.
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
                    '2011.02.04 USB関連を追加　---Start
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    '2011.02.04 USB関連を追加　---End
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With

            End With

        End With

        ' The returned object is the same instance that dest now refers to, whether the caller
        ' supplied it or it was created above.
        Return dest
    End Function

    ''' <summary>
    ''' Despite its name, ConvertList converts one domain entry. It returns a new V74 object holding
    ''' the Index, Entry and domain name, and is called by the loop in ConvertItem for each source
    ''' entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As CV66s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Return New CV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {
            .Index = source.Index,
            .Entry = source.Entry,
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        }

    End Function

End Class
End Namespace
