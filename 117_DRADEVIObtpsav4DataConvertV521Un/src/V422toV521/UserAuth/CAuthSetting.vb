' Converts a V422 user-authentication setting into a V521 AuthSetting. ConvertItem fills the
' destination in place, section by section: common mode, authentication mode with its server
' setting and server function limits, track mode, and the public-user setting with its print
' limits and function limits. Most values are copied unchanged. The string properties EnableCopy2,
' EnableScan2, EnablePrintSend2, EnableFaxSend2 and EnablePrint2 are derived from V422 booleans,
' with different rules for the server limits and the public user. ConvertList converts one Active
' Directory domain entry and is called once per entry while the server setting is filled.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V422toV521
Imports AuthSetting = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
Imports CommonMode = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CCommonMode
Imports AuthMode = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthMode
Imports ServerSetting = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CServerSetting
Imports TrackMode = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackMode
Imports PublicUserSetting = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting

Imports SrcFunctionLimit = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CFunctionLimit
Imports DestFunctionLimit = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CFunctionLimit
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV521.UserAuth
    '''**************************************************************************************************
    '''   Project     :  BT-PSA-Device
    '''   Description :  V422 -> V521 データ変換
    '''**************************************************************************************************
    Public Class CAuthSetting
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     認証設定プロパティに値を設定します。</summary>
        ''' <param name="source">設定値</param>
        ''' <param name="dest">プロパティ</param>
        ''' <returns>
        '''     設定後のプロパティ</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CAuthSetting, ByRef dest As AuthSetting) As AuthSetting

            Dim dataAuthSetting As AuthSetting

            Dim iLoopCnt As Integer = 0
            '初回呼び出し時、「Nothing」になっているので、インスタンスを作成する。
            If dest Is Nothing Then
                ' Because dest is ByRef, a caller that passes a variable also receives the new
                ' instance. When dest is given, its nested objects are written in place, and any
                ' property not assigned below keeps its prior value. Every nested source object
                ' read below, including the domain list and the print and send blocks, must be
                ' non-null.
                dest = New AuthSetting
            End If
            ' 共通設定
            With dest
                ' The With blocks below write into sub-objects that dest already holds. None of
                ' CommonMode, AuthMode, ServerSetting, TrackMode or PublicUserSetting is created
                ' here.
                With .CommonMode
                    ' 動作設定
                    .LimitAction = source.CommonMode.LimitAction
                    ' Box印刷を認証不要に
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    ' Pull スキャンを認証不要に
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' 認証設定
                With .AuthMode
                    ' 認証種別
                    .AuthType = source.AuthMode.AuthType
                    ' 認証ユーザリスト表示
                    .IsListOn = source.AuthMode.IsListOn
                    ' 認証ユーザが操作するアドレス帳
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    ' 公用ユーザー
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    ' Boxの管理者権限
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' サーバー設定
                    With .ServerSetting
                        ' サーバーの種類
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        ' ドメイン Active Directory
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        ' ドメイン NTLM
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        ' NDS ツリー
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        ' NDS コンテキスト
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ' IDとパスワードによる認証
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '既定のドメイン Active Directory
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' Active Directory ドメイン情報リスト
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The domain list is replaced by a new one on each call, so earlier
                        ' entries in dest are dropped. Each source entry becomes a new V521 entry
                        ' through ConvertList, in index order, and an empty source list leaves the
                        ' new list empty.
                        For iLoopCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoopCnt)))
                        Next
                        ' 機能制限
                        With .FunctionLimit
                            ' 印刷機能制限
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            ' スキャン機能制限
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            ' プリントセンド機能制限
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            ' コピー機能制限
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            ' FAX送信機能制限
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            ' Box機能制限
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            ' USB リーダーからのスキャン機能制限
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            ' This value is copied as-is and has no derived string counterpart.
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            ' 機器によるユーザー認証機能制限
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice

                            ' モバイルプリントを許可する
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            ' USBスキャンを許可する
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            '　Webブラウザーの起動を許可する
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            '追加 Enable's
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                                ' On the server path each boolean maps to only two strings: True
                                ' gives All and False gives Off. BlackOnly never arises here
                                ' because no colour flag is consulted. For example, IsEnableCopy
                                ' False yields EnableCopy2 Off.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            ' Scan uses the same True-to-All, False-to-Off rule.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            ' Print-send uses the same two-way rule.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            ' Fax send uses the same two-way rule.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            ' Print uses the same two-way rule, so all five server strings are
                            ' always assigned.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                    End With
                End With
                ' 集計管理設定
                With .TrackMode
                    ' 集計管理方法
                    .TrackType = source.TrackMode.TrackType
                End With
                ' 公用ユーザー
                With .PublicUserSetting
                    ' 認証番号（連番）
                    .AuthNo = source.PublicUserSetting.AuthNo
                    ' 種類
                    .UserType = source.PublicUserSetting.UserType
                    ' メールアドレス
                    .Address = source.PublicUserSetting.Address
                    ' ユーザー名
                    .UserName = source.PublicUserSetting.UserName
                    ' パスワードの上書き
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' パスワード
                    .Password = source.PublicUserSetting.Password
                    ' 対象となる集計管理ID  ※デバイス依存の関連ID
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    ' 集計管理ID  ※デバイス依存の関連ID
                    .TrackID = source.PublicUserSetting.TrackID
                    ' 集計管理名
                    .TrackName = source.PublicUserSetting.TrackName
                    ' 集計管理アイコン
                    .IconID = source.PublicUserSetting.IconID
                    ' 印刷枚数制限設定
                    With .TotalPrint
                        ' 上限枚数
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        ' 上限枚数使用有無
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' 白黒印刷設定
                    With .BwPrint
                        ' 上限制限
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' 印刷
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        ' 上限枚数
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' カラー印刷設定
                    With .ColorPrint
                        ' 上限制限
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        ' 印刷
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        ' 上限枚数
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' カラー送信設定
                    With .ColorSend
                        ' カラー送信
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' 機能制限
                    With .FunctionLimit
                        ' 印刷機能制限
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        ' スキャン機能制限
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        ' プリントセンド機能制限
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        ' コピー機能制限
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        ' FAX送信機能制限
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        ' Box機能制限
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        ' This value is copied directly, as on the server side; only the five
                        ' strings set at the end of this block are derived.
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' 機器によるユーザー認証機能制限
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice

                        ' モバイルプリントを許可する
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint

                        ' USBスキャンを許可する
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead

                        '　Webブラウザーの起動を許可する
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        ' Enableプロパティのセット
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Print takes its colour level from ColorPrint and BwPrint: colour
                            ' printing allowed gives All, otherwise black-and-white printing gives
                            ' BlackOnly. If print is enabled but neither IsPrint flag is True,
                            ' EnablePrint2 is not assigned and keeps its previous value. For
                            ' example, IsEnablePrint True, ColorPrint.IsPrint False and
                            ' BwPrint.IsPrint True give BlackOnly.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            ' A disabled function gives Off whatever the colour flags are.
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print-send follows the same ColorPrint/BwPrint rule as print,
                            ' including leaving the value unassigned when neither IsPrint flag is
                            ' set.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan decides colour from ColorSend.IsSend, not from the print flags,
                            ' and has only two enabled outcomes: IsSend True gives All and
                            ' anything else gives BlackOnly. EnableScan2 is therefore always
                            ' assigned. For example, IsEnableScan True with IsSend False yields
                            ' BlackOnly.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy uses the print colour flags, the same as print and print-send,
                            ' so it can also stay unassigned when neither IsPrint flag is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax send uses ColorSend.IsSend, the same as scan, so when enabled it
                            ' is always assigned either All or BlackOnly.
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

            ' The returned object is dest itself, so the caller's variable and the return value
            ' refer to the same instance.
            dataAuthSetting = dest
            Return dataAuthSetting
        End Function
        ''' <summary>
        ''' ドメイン情報プロパティに値を設定します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Builds a new V521 entry and copies Index, Entry and the domain name unchanged. Index
            ' is carried over as-is and is not renumbered from the caller's loop position. source
            ' must not be Nothing.
            Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class
End Namespace
