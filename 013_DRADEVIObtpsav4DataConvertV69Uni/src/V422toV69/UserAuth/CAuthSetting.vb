' Converts the V422 user-authentication settings into the V69 model. ConvertItem walks common
' mode, auth mode with its server settings and function limits, track mode, and the public-user
' setting. It copies each member and derives the V69 string permissions EnableCopy2, EnableScan2,
' EnablePrintSend2, EnableFaxSend2 and EnablePrint2 from V422 booleans. For the Active Directory
' domain list it calls ConvertList once per entry. Nested objects on dest are filled in place and
' only that domain list is replaced, so dest's nested objects must already exist.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter

Namespace V422toV69.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Creates dest when it is Nothing and returns the same reference, which a ByRef caller
        ''' also sees. Every nested source object read below, from CommonMode through
        ''' PublicUserSetting.FunctionLimit and the domain list, is dereferenced without a check. A
        ''' Nothing anywhere raises NullReferenceException and leaves dest partly filled.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CAuthSetting
            End If

            With dest
                'DeviceAuthSetting - AuthSetting

                'CCommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With   'End CCommonMode

                'CAuthMode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType   '認証モード                       
                    .IsListOn = source.AuthMode.IsListOn    '端末上のユーザー登録　使用可否

                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser   '端末上のユーザー登録　使用可否(CAuthMode)

                    .IsPublicUser = source.AuthMode.IsPublicUser    'ログインしなくても使用できる機能　使用可否（端末認証の場合） 
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin     'BOXシステム管理者による認証　使用可否（端末認証の場合）

                    'CServerSetting
                    With .ServerSetting
                        ' Server settings, including the V69-only default domain, are copied
                        ' unchanged, and only the domain list is rebuilt.
                        .ServerType = source.AuthMode.ServerSetting.ServerType  '認証方法
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain  'Active Directoryドメイン
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain   'ログオンドメイン
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree    'NDSのツリー
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext  'NDSの場所
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword  'SMBサーバー・LDAPサーバー、FTPサーバーの認証方法
                        'V69追加項目
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, and each source domain entry is
                        ' then converted by ConvertList and appended in source order. With a
                        ' source count of 0 the loop runs from 0 to -1 and the list stays empty.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For Count As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(Count)))
                        Next

                        'CFunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint   '印刷
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan    'スキャン
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend  '印刷（PC送信を含む）
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy  

                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend  'Fax送信

                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox   'box
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb 'USBメモリーに保存
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput  '宛先手入力
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice    '機器認証
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint

                            '認証機能制限 USBメモリー操作
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead

                            '認証機能制限 MFPリモート操作 
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser            

                            'V69
                            'プロパティ変数セット
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' At server level each V69 string depends only on its own V422
                                ' boolean: True gives "All" and False gives "Off". There is no
                                ' "BlackOnly" case here, unlike in the public-user block below.
                                ' For example, IsEnableCopy True yields EnableCopy2 "All". Both
                                ' branches assign, so each of these strings is always set.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With

                    End With    'End CServerSetting
                End With    'End CAuthMode

                'CTrackMode
                With .TrackMode
                    ' Only TrackType is taken from the V422 track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'CAuthUserSetting
                'CPublicUserSetting
                With .PublicUserSetting

                    'UserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo   'ユーザーID（認証情報管理）
                    ' Identity, password and track members of the public user are copied
                    ' unchanged. The print and send quota objects follow, and their IsPrint and
                    ' IsSend flags are reused below to derive the string permissions.
                    .UserType = source.PublicUserSetting.UserType  'ユーザ区分（機器認証用）
                    .Address = source.PublicUserSetting.Address  '基本情報
                    .UserName = source.PublicUserSetting.UserName  '部門名
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword  'パスワード変更（機器に反映）
                    .Password = source.PublicUserSetting.Password  'パスワード
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType  '認証モード
                    .TrackID = source.PublicUserSetting.TrackID   'トラックID
                    .TrackName = source.PublicUserSetting.TrackName  'トラック名

                    .IconID = source.PublicUserSetting.IconID   'アイコン

                    'CTotalPrint             '自分/デフォルトのユーザーの設定
                    'CAuthUserSetting　　　>> CPublicUserSetting
                    With .TotalPrint
                        ' Page limits for total, black-and-white and color print are copied value
                        ' for value, with no range check or conversion here.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit  'ページ数の設定
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn  'ジョブ実行可否
                    End With

                    'CAuthUserSetting　　　>> CPublicUserSetting
                    'CBwPrint                　　　'白黒ページ数の設定
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn   'ジョブの実行可否
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint    '白黒印刷
                        .Limit = source.PublicUserSetting.BwPrint.Limit    'ページ数
                    End With

                    'CAuthUserSetting　　　>> CPublicUserSetting
                    'CColorPrint
                    'フルカラーページ数の設定
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn   'ジョブの実行可否
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint  'フルカラー印刷
                        .Limit = source.PublicUserSetting.ColorPrint.Limit  'ページ数
                    End With


                    'CUserColorSend
                    With .ColorSend
                        ' ColorSend.IsSend is copied here and is also used below as the color
                        ' switch for scan and fax send.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'CAuthUserSetting　　　>> CPublicUserSetting
                    'CFunctionLimit
                    'V69
                    With .FunctionLimit

                        ' The V422 booleans are copied as they are. The V69 string permissions are
                        ' then derived from them together with the color-print,
                        ' black-and-white-print and color-send flags.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint  '印刷
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan  '	スキャン

                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend  '	印刷（PC送信を含む）
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy  '	コピー

                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend    'Fax送信
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox   'Box
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput    '宛先手入力(基本情報利用)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint

                        '認証機能制限 USBメモリー操作
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead

                        '認証機能制限 MFPリモート操作
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        '変換後のパラメータがコンバート元の値を上書きしてしまう不具合対応
                        '印刷
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            '印刷が許可されていた場合はカラーOR白黒設定の確認をする
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                'カラー印刷が許可されていればカラー印刷を許可
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                '白黒印刷が許可されていれば白黒印刷のみ許可
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' For print, when IsEnablePrint is True, ColorPrint.IsPrint gives
                            ' "All", and otherwise BwPrint.IsPrint gives "BlackOnly". When both of
                            ' those are False, no branch assigns and EnablePrint2 keeps whatever
                            ' value dest already had. IsEnablePrint False gives "Off". For
                            ' example, enabled with color False and black-and-white True gives
                            ' "BlackOnly".
                            .EnablePrint2 = "Off"
                        End If
                        '印刷（PC送信を含む）
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            '印刷が許可されていた場合はカラーOR白黒設定の確認をする
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                'カラー印刷が許可されていればカラー印刷を許可
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                '白黒印刷が許可されていれば白黒印刷のみ許可
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            ' Print-send follows the same rule as print and also reads the print
                            ' flags, not ColorSend. So enabled with both print flags False leaves
                            ' EnablePrintSend2 unchanged.
                            .EnablePrintSend2 = "Off"
                        End If
                        'スキャン
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            'スキャンが許可されていた場合はカラー送信設定の確認をする
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                'カラー送信が許可されていればカラー送信を許可
                                .EnableScan2 = "All"
                            Else
                                ' Scan depends on ColorSend.IsSend alone and, unlike the print
                                ' rules, assigns on every path. Enabled with IsSend True gives
                                ' "All", enabled with IsSend False gives "BlackOnly", and disabled
                                ' gives "Off".
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'コピー
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            'コピーが許可されていた場合はカラーOR白黒設定の確認をする
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                'カラー印刷が許可されていればカラーコピーを許可
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                '白黒印刷が許可されていれば白黒コピーのみ許可
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            ' Copy uses the same color-then-black-and-white print check as print.
                            ' Enabled with ColorPrint.IsPrint False and BwPrint.IsPrint True gives
                            ' "BlackOnly", and enabled with both False leaves EnableCopy2
                            ' unchanged.
                            .EnableCopy2 = "Off"
                        End If
                        'Fax送信
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            'Fax送信が許可されていた場合はカラー送信設定の確認をする
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                'カラー送信が許可されていればカラー送信を許可
                                .EnableFaxSend2 = "All"
                            Else
                                ' Fax send mirrors scan: it reads ColorSend.IsSend and always
                                ' assigns one of "All", "BlackOnly" or "Off".
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With

                End With
            End With

            ' The returned reference is the same object as dest, whether it was newly created or
            ' passed in.
            Return dest
        End Function

        'Active Directoryドメイン情報
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Makes a new V69 domain entry on each call, copying Index, Entry and the domain name
            ' unchanged. source must be non-Nothing.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            With dest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class
End Namespace
