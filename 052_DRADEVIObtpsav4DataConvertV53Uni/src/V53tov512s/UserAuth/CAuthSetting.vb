' Converts a device's user authentication settings from the V53 object model into the V512s one.
' ConvertItem works through common mode, authentication mode with its server settings and domain
' list, track mode, and finally the public user. Most fields are copied directly. A few are
' rewritten: authentication types the target does not accept, the "UserSelect" track type, and
' function-limit and print-colour flags derived from string fields. ConvertList turns one Active
' Directory domain entry into its target form. In each block the plain copies come before the
' derived values, so the derived values win.
Namespace V53tov512s.UserAuth
''' <summary>
''' V53からV512sへ変換する
''' </summary>
Public Class CAuthSetting

    ' ※UserAuthSetting オブジェクトの変換
    ''' <summary>
    ''' V53からV512sに変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換結果</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV512s.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV512s.Device.UserAuth.CAuthSetting
        'インデックスの作成
        Dim _Index As Integer = 0

        '格納先がない場合は、newする
        If dest Is Nothing Then dest = New DataObjectV512s.Device.UserAuth.CAuthSetting

        ' Because dest is ByRef, a Nothing argument is replaced by a new setting that the caller
        ' also receives. Nested parts such as CommonMode, AuthMode, ServerSetting, TrackMode and
        ' PublicUserSetting are filled in place, not created, so they must already exist on dest.
        ' The track type is copied, and only "UserSelect" is rewritten: to
        ' "OnWithUserAuthentication" when IsNeedTrack is True, and to "None" otherwise.
        With dest
            'CommonModeコピー
            With .CommonMode
                ' CommonMode values are copied with no mapping and do not depend on the
                ' authentication type chosen below.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthMode
            With .AuthMode

                ' The authentication type is mapped by string match. "DeviceAndServer" is replaced
                ' by the source's DefaultAuthType, and "DeviceAndExtServer" becomes "Device". Any
                ' other value, such as "Device", is copied. DefaultAuthType is used as found, with
                ' no further check.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' v51以降はMFPサーバーは未サポート
                    ' 初期設定のユーザー認証モードを使用する
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    ' ユーザー認証モードをデバイス認証にする
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                ' These four flags are copied unchanged, whatever authentication type was set
                ' above.
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ServerSettings
                With .ServerSetting
                    ' Server connection details are copied directly, with no check against the
                    ' chosen authentication type.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' ドメイン情報（最大512） Collection再作成
                    .ActiveDirectoryDomainInfoList = New DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList


                    ' The domain list on dest was just replaced with a new empty list, so any
                    ' earlier entries are gone. The result holds one converted entry per source
                    ' entry, in the same order. An empty source makes the loop run zero times (0
                    ' To -1), leaving the list empty. The source list must not be Nothing.
                    For _Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                        ' ドメイン情報１つずつ変換をかける処理へ
                        .ActiveDirectoryDomainInfoList.Add(
                            ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_Index))
                        )
                    Next _Index

                    ' 機能制限
                    With .FunctionLimit
                        ' For Print, Scan, PrintSend, Copy and FaxSend these copies are
                        ' provisional, because the string-based block below overwrites them. Box,
                        ' ScanToUsb, AddressManualInput, AuthDevice, MobilePrint, UsbRead and
                        ' WebBrowser keep the values copied here.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint        'IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan        'IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend        'IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy        'IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend        'IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox              'IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb        'IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput        'IsEnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice        'IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint  'IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead          'ENABLE_USB_READ データ・Usbメモリー読込み
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser      'ENABLE_WEB_BROWSER Webブラウザー

                        'V50Addition
                        With source.AuthMode.ServerSetting.FunctionLimit

                            'V41→V42→V50→V51→V51(M1.2)→V52→V53
                            'True → Print
                            'False→ Off
                            If .EnablePrint2 = "Off" Then
                                ' Only the exact value "Off" switches the flag off; any other
                                ' EnablePrint2 value switches it on. Example: IsEnablePrint False
                                ' with EnablePrint2 "Print" ends as True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If


                            'V41→V42→V50→V51→V51(M1.2)→V52→V53
                            'True → Print
                            'False→ Off
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            'V41→V42→V50→V51→V51(M1.2)→V52→V53
                            'True → All 
                            'False→ Off
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'V41→V42→V50→V51→V51(M1.2)→V52→V53
                            'True → All 
                            'False→ Off
                            If .EnableScan2 = "Off" Then
                                ' Scan and FaxSend use the same "Off"-only rule. The server block
                                ' derives no colour or black-and-white print permissions, unlike
                                ' the public user block below.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            'V50Addition
                            'V41→V42→V50→V51→V51(M1.2)→V52→V53
                            'True → All 
                            'False→ Off
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If


                        End With

                    End With
                End With
            End With


            ' ※TrackMode オブジェクトの変換
            With .TrackMode
                ' トラック情報付きユーザー情報変換
                .TrackType = source.TrackMode.TrackType
                ' Unity仕様では　UserSelect なし
                ' v51 Userselect = 利用しない
                If .TrackType = "UserSelect" Then
                    'v51のTrack利用の有無を使用する
                    If IsNeedTrack Then
                        '利用ありに変換
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        '利用なしに変換
                        .TrackType = "None"
                    End If
                End If
            End With


            '公開ユーザー設定 
            With .PublicUserSetting

                ' CAuthUserSetting メンバコピー
                .AuthNo = source.PublicUserSetting.AuthNo                  'ユーザー番号
                ' Public user identity, password and department fields are carried over by plain
                ' assignment, with no conversion or check.
                .UserType = source.PublicUserSetting.UserType                'ユーザー部
                .Address = source.PublicUserSetting.Address                 'ユーザー住所
                .UserName = source.PublicUserSetting.UserName                'ユーザー名（フルネーム）
                .OverWritePassword = source.PublicUserSetting.OverWritePassword     ' パスワード上書き
                .Password = source.PublicUserSetting.Password                'パスワード
                .TargetTrackType = source.PublicUserSetting.TargetTrackType         ' 適用部門種別[None/Department/Chain]
                .TrackID = source.PublicUserSetting.TrackID                 ' 適用部門ID
                .TrackName = source.PublicUserSetting.TrackName               ' 適用部門名
                .IconID = source.PublicUserSetting.IconID                  ' アイコンID

                ' CTotalPrint メンバコピー
                With .TotalPrint
                    ' The total-page limit and its switch are copied unchanged, and no later step
                    ' changes them.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit           '総枚数制限値
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn    '総枚数制限On/Off
                End With

                ' CBwPrint メンバコピー
                With .BwPrint
                    ' IsLimitOn and Limit are kept as copied. IsPrint is replaced later by the
                    ' rule based on EnablePrint2, EnablePrintSend2 and EnableCopy2.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn       'BW印刷制限On/Off
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint        'BW印刷許可
                    .Limit = source.PublicUserSetting.BwPrint.Limit          'BW印刷制限値
                End With

                ' CColorPrint メンバコピー
                With .ColorPrint
                    ' As with black-and-white, the copied colour IsPrint is overwritten below,
                    ' while the limit values remain.
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn       'color印刷制限On/Off
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint        'color印刷許可
                    .Limit = source.PublicUserSetting.ColorPrint.Limit          'Color印刷制限値
                End With

                ' CUserColorSend メンバコピー
                With .ColorSend
                    ' This value is provisional. IsSend later becomes False only when EnableScan2
                    ' and EnableFaxSend2 are both exactly "Off", and True in every other case.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend          ' カラー送信
                End With

                ' CFunctionLimit メンバコピー
                With .FunctionLimit
                    ' The first five of these are overwritten by the string-based rules below.
                    ' IsEnableBox and IsEnableAddressManualInput keep the copied value.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint     ' 印刷
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan      ' スキャン
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend ' 印刷送信
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy      ' コピー
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend  ' ファックス送信
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox       ' Box 
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput ' アドレス手入力の可不

                    ' V50以降追加 user_inneverkcのコンストラクタに追加になった
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    ' Like IsEnableScanToUsb above, these flags are copied once and never changed
                    ' afterwards.
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead          'ENABLE_USB_READ データ・Usbメモリー読込み
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser      'ENABLE_WEB_BROWSER Webブラウザー

                    'V41→V42→V50→V51→V51(M1.2)→V52→V53
                    With source.PublicUserSetting.FunctionLimit
                        'True → Print
                        'False→ Off
                        If .EnablePrint2 = "Off" Then
                            ' The rule matches the server block: for each of the five string
                            ' fields, exactly "Off" gives False and any other value gives True.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        'True → Print
                        'False→ Off
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If

                        'True → All 
                        'False→ Off
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        'True → All 
                        'False→ Off
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If


                        'V50Addition
                        'True → All 
                        'False→ Off
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If


                        ' Colour and black-and-white print permissions follow a fixed priority
                        ' over EnablePrint2, EnablePrintSend2 and EnableCopy2. Any "All" allows
                        ' both; failing that, any "BlackOnly" allows black-and-white only;
                        ' otherwise neither is allowed. Example: EnablePrintSend2 "BlackOnly" with
                        ' EnablePrint2 "All" gives both True, because "All" is tested first. Three
                        ' "Print" values give both False, although IsEnablePrint was just set
                        ' True.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            'All → カラー印刷
                            dest.PublicUserSetting.ColorPrint.IsPrint = True        'color印刷許可
                            'All → BW印刷
                            dest.PublicUserSetting.BwPrint.IsPrint = True        'BW印刷許可
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            '色を白黒印刷に変更
                            dest.PublicUserSetting.ColorPrint.IsPrint = False       'color印刷許可
                            dest.PublicUserSetting.BwPrint.IsPrint = True        'BW印刷許可
                        Else
                            '全て白黒印刷に変更
                            dest.PublicUserSetting.ColorPrint.IsPrint = False         'color印刷許可
                            dest.PublicUserSetting.BwPrint.IsPrint = False        'BW印刷許可
                        End If
                        'V50 M50　カラー送信設定
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            'スキャンの設定が✕　かつ　送信の設定が✕　なら、カラー送信✕
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            'スキャンの設定が〇　または　送信の設定が〇　なら、カラー送信〇
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With

                End With
            End With
        End With
        ' Returns the same object that the ByRef dest now holds.
        Return dest

    End Function

    ''' <summary>
    ''' Each call builds a new domain entry and copies its index, entry and domain name. It handles
    ''' a single element, not a whole list.
    ''' </summary>
    Public Shared Function ConvertList(source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim dest As New DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

End Class
End Namespace
