' Converts a V67 authentication setting into its V69 form. ConvertItem copies the common mode, the
' authentication mode with its server and function-limit settings, the track mode and the public
' user setting. It calls ConvertList once per Active Directory domain entry. Most values pass
' through unchanged, but three rules rewrite values. A DeviceAndServer authentication type becomes
' the source's default type. Five server-side function flags are taken from their string
' counterparts. A UserSelect track type is resolved through the IsNeedTrack argument supplied by
' the caller.
Option Strict On


Namespace V67toV69.UserAuth
    ''' <summary>
    ''' 認証設定クラスコンバーター
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定クラス変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="IsNeedTrack">下位データにてTRACKのチェックを改めて行うか</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV69.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v4.DataObjectV69.Device.UserAuth.CAuthSetting

            ' dest is ByRef: passing Nothing, as CConvertDevice does, makes this method create the
            ' object and store it back into the caller's variable as well as returning it.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV69.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' 共通認証設定（登録・運用共通）
                With .CommonMode
                    ' CommonMode, AuthMode, TrackMode and PublicUserSetting, with their nested
                    ' objects, are filled in place on dest, so they must already exist on it. This
                    ' method creates only dest itself and the domain list.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' 認証設定（登録・運用共通）
                With .AuthMode

                    ' DeviceAndServer is never carried over; it is replaced by whatever the
                    ' source's DefaultAuthType holds. Any other AuthType is copied as is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    ' 認証ユーザー
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser

                    ' 低頻度Publicユーザー
                    .IsPublicUser = source.AuthMode.IsPublicUser

                    ' ボックス管理者
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' サーバー設定
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        ' 認証時にパスワード入力
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ' ドメイン名設定
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '◆ドメイン設定
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The V69 domain list is always a new object, so entries already on dest
                        ' are dropped. Source entries are converted in order, so a source list of
                        ' two domains gives a list of two with the same Index and Entry values.
                        For intLoop As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))

                        Next intLoop

                        ' 管制： サーバー設定:(ユーザー登録)
                        With .FunctionLimit

                            ' The five boolean copies for print, scan, print send, copy and fax
                            ' send are provisional. The string checks below overwrite every one of
                            ' them, so the final values come from EnablePrint2 and its siblings,
                            ' not from these V67 booleans.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint             ' プリント
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan               ' スキャン

                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend    ' プリントの送信
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy          ' コピー
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend        ' ファクス送信

                            ' </ボックス
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            ' The remaining flags, from box through file download, are copied
                            ' unchanged, and the string checks below do not touch them.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput

                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' Inside this With block the implicit object is the source, so the
                            ' destination is written through the full dest path. Only the exact
                            ' string Off clears a flag; any other value, including an empty string
                            ' or Nothing (which Visual Basic compares as empty), sets it to True.
                            ' Example: IsEnablePrint True with EnablePrint2 Off ends as False, and
                            ' IsEnableScan False with EnableScan2 On ends as True.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Print
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False

                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True

                                End If

                                ' PrintSend
                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False

                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True

                                End If

                                '  Copy
                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False

                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True

                                End If

                                ' Scan
                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False

                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True

                                End If

                                ' FaxSend
                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False

                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True

                                End If

                            End With
                        End With
                        ' </管制： サーバー設定:(ユーザー登録


                    End With

                End With

                ' トラック
                With .TrackMode

                    .TrackType = source.TrackMode.TrackType

                    ' UserSelect is the only track type that is rewritten, and any other value is
                    ' copied unchanged. The outcome depends on IsNeedTrack, which CConvertDevice
                    ' takes from the application option BulkFunctionConvertUserSelect.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                ' 低頻度Publicユーザー設定
                With .PublicUserSetting

                    ' The public user block is copied value for value, including the password and
                    ' its overwrite flag, with no transformation.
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

                    ' 合計枚数制限
                    With .TotalPrint
                        ' Each limit block keeps its own on switch and limit value. The numbers
                        ' are copied without range checks, so the V69 object holds exactly the V67
                        ' values.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' 片面白黒プリント回数制限
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' 片面カラープリント回数制限
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' フルカラー送信回数制限
                    With .ColorSend
                        ' Only IsSend is taken over for colour sending; no limit value exists on
                        ' this block to copy.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' 管制： サーバー設定:(管理者としてログインすると設定可能になる項目)
                    With .FunctionLimit

                        ' All limits for the public user come from PublicUserSetting.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint             ' プリント
                        ' Unlike the server-side limits above, these values are copied directly
                        ' from the same-named members, with no Off check and no override
                        ' afterwards.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan               ' スキャン

                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend ' プリントの送信
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy             ' コピー
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend       ' ファクス送信

                        ' </ボックス
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        '<その他制限
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                    End With
                    ' </管制： サーバー設定:(管理者としてログインすると設定可能になる項目)
                End With

            End With
            Return dest

        End Function

        ''' <summary>
        ''' 旧データ -> 新データ 変換（ActiveDirectoryDomainInfoList）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A new V69 entry is built on each call, copying Index, Entry and the domain name
            ' unchanged. Index is neither checked nor renumbered, so duplicate or gapped indexes
            ' in the source remain as they are.
            Dim _ConvertItem As New v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With _ConvertItem

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return _ConvertItem

        End Function

    End Class


End Namespace
