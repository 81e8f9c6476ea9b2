' Converts the user authentication settings from V74 to V54. ConvertItem copies the common,
' authentication, tracking and public user sections into a supplied or new V54 object. It changes
' values in three places: one authentication type is downgraded, five server-side function enable
' flags are recomputed from string limit values, and a user-select tracking type is resolved
' through the caller's flag. ConvertList converts a single Active Directory domain entry.
' ConvertItem calls it once per entry while it copies the server settings.
Namespace V74toV54.UserAuth
    ''' <summary>
    ''' CAuthSettingの変換を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' CAuthSettingの変換を行います。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">変換先のオブジェクト。指定がない(Nothing)場合は新しいオブジェクトを作成します</param>
        ''' <returns>変換後のオブジェクト。destを指定した場合はdestと同じインスタンスが返ります。</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
        (ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting _
        , ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting _
        , ByVal IsNeedTrack As Boolean) _
        As DataObjectV54.Device.UserAuth.CAuthSetting

            ' Counter for the domain-list loop in the server settings block.
            Dim lngNo As Integer = 0

            ' When dest is Nothing, the new instance also flows back to the caller through ByRef.
            ' Every nested object is written into directly: CommonMode, AuthMode with its
            ' ServerSetting and FunctionLimit, TrackMode, and PublicUserSetting with its counters.
            ' The V54 constructor must therefore create all of them.
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CAuthSetting
            End If

            With dest
                '* OK * CommonModeのコピー
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '* OK * AuthModeのコピー
                With .AuthMode

                    ' Example: "DeviceAndExtServer" becomes "Device", while "DeviceAndServer",
                    ' "Device" or any other text is copied unchanged. The first and last branches
                    ' both copy the value, so only the middle branch alters it.
                    If (source.AuthMode.AuthType = ("DeviceAndServer")) Then
                        '装置+サーバ認証はそのままコピー
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = ("DeviceAndExtServer") Then
                        '装置+簡易LDAP認証は装置認証に変更
                        .AuthType = ("Device")
                    Else
                        '装置認証or装置+簡易認証の場合はそのままコピー
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'サーバ設定
                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new one before it is refilled.
                        ' Entries already in dest are dropped, and the result holds exactly the
                        ' source entries in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' A source list with zero entries makes the loop run from 0 to -1, so the
                        ' new list stays empty. The source list itself must be non-null because
                        ' Count is read directly.
                        For lngNo = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(lngNo)))
                        Next

                        '機能制限
                        With .FunctionLimit

                            ' Print, scan, print send, copy and fax send are copied here but
                            ' overwritten by the string checks below. Their final values come from
                            ' EnablePrint2, EnableScan2, EnablePrintSend2, EnableCopy2 and
                            ' EnableFaxSend2, not from these lines.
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

                            '有料機能制限値のON/OFFは別途対応とし　→　保留という事となったため条件に応じて処理
                            '++++　IsEnable…に設定する　printON/Off
                            'カラー複合機
                            'EnablePrint     ="All"                   ： IsEnablePrint     =  True'   有料機能制限値（カラー印刷）
                            'EnablePrint     ="BlackOnly"             ： IsEnablePrint     =  True'   有料機能制限値（カラー印刷）
                            'EnablePrint     ="Off"                   ： IsEnablePrint     = False'   有料機能制限値（カラー印刷）
                            'EnablePrintSend ="All"                   ： IsEnablePrintSend =  True'   有料機能制限値（カラー送信）
                            'EnablePrintSend ="BlackOnly"             ： IsEnablePrintSend =  True'   有料機能制限値（カラー送信）
                            'EnablePrintSend ="Off"                   ： IsEnablePrintSend = False'   有料機能制限値（カラー送信）

                            'EnableCopy    ="All"                    ： IsEnableCopy      =  True'   有料機能制限値（カラーコピー）
                            'EnableCopy    ="BlackOnly"              ： IsEnableCopy      =  True'   有料機能制限値（カラーコピー）
                            'EnableCopy    ="Off"                    ： IsEnableCopy      = False'   有料機能制限値（カラーコピー）
                            'EnableScan    ="All"                    ： IsEnableScan      =  True'   有料機能制限値（カラースキャン）
                            'EnableScan    ="BlackOnly"              ： IsEnableScan      =  True'   有料機能制限値（カラースキャン）
                            'EnableScan    ="Off"                    ： IsEnableScan      = False'   有料機能制限値（カラースキャン）
                            'EnableCopy    ="All"                    ： IsEnableFaxSend   =  True'   有料機能制限値（カラーＦＡＸ送信)
                            'EnableCopy    ="BlackOnly"              ： IsEnableFaxSend   =  True'   有料機能制限値（カラーＦＡＸ送信)
                            'EnableCopy    ="Off"                    ： IsEnableFaxSend   = False'   有料機能制限値（カラーＦＡＸ送信)

                            'モノクロ複合機
                            '印刷
                            'EnablePrint     ="All"                   ： IsEnablePrint    = True'   有料機能制限値（印刷）
                            'EnablePrint     ="BlackOnly"             ： IsEnablePrint    = True'   有料機能制限値（印刷）
                            'EnablePrint     ="Off"                   ： IsEnablePrint    = False'   有料機能制限値（印刷）
                            'EnablePrintSend ="All"                   ： IsEnablePrintSend= True'   有料機能制限値（送信）
                            'EnablePrintSend ="BlackOnly"             ： IsEnablePrintSend= True'   有料機能制限値（送信）
                            'EnablePrintSend ="Off"                   ： IsEnablePrintSend= False'   有料機能制限値（送信）

                            '++++　IsEnableCopy にEnableCopy             ： いずれも設定しない　（優先度の初期設定は"Off" ）
                            'EnableCopy      ="All"                   ： First Value=""
                            'EnableCopy      ="BlackOnly"             ：
                            'EnableCopy      ="Off"                   ：
                            '++++　IsEnableScan にEnableScan             ： いずれも設定しない　（優先度の初期設定は"Off" ）
                            'EnableScan      ="All"                   ： First Value=""
                            'EnableScan      ="BlackOnly"             ：
                            'EnableScan      ="Off"                   ：
                            '++++　IsEnableFaxSend にEnableFaxSend     ： いずれも設定しない　（優先度の初期設定は"Off" ）
                            'EnableFaxSend   ="All"                   ： First Value=""
                            'EnableFaxSend   ="BlackOnly"             ：
                            'EnableFaxSend   ="Off"                   ：
                            'EnablePrint     ="All"                   ： Second Value=True
                            'EnablePrint     ="BlackOnly"             ：
                            'EnablePrint     ="Off"                   ：
                            'EnablePrintSend ="All"                   ：
                            'EnablePrintSend ="BlackOnly"             ：
                            'EnablePrintSend ="Off"                   ：

                            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint2 = "Off" Then
                                ' Only the exact value "Off" disables the function; any other
                                ' value, such as "All" or "BlackOnly", enables it. The VB =
                                ' operator treats a Nothing string like an empty string, so
                                ' Nothing also yields True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            ' The same rule applies to print send: EnablePrintSend2 "BlackOnly"
                            ' gives True, and "Off" gives False.
                            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            ' Copy, scan and fax send follow the same "Off"-only rule. No device
                            ' type is consulted, so color and monochrome devices get identical
                            ' results.
                            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With
                    End With
                End With

                '* OK * TrackModeのコピー
                With .TrackMode
                    ' The type is copied first and then tested on dest, so only the value
                    ' "UserSelect" is rewritten.
                    .TrackType = source.TrackMode.TrackType

                    'ユーザー選択の場合はマシン設定に依存
                    If .TrackType = ("UserSelect") Then
                        ' Example: a source of "UserSelect" becomes "OnWithUserAuthentication"
                        ' when IsNeedTrack is True and "None" when it is False. A source of "None"
                        ' stays "None" whatever the flag.
                        If IsNeedTrack = True Then
                            .TrackType = ("OnWithUserAuthentication")
                        Else
                            .TrackType = ("None")
                        End If
                    End If

                End With

                '* OK * PublicUserSettingのコピー
                With .PublicUserSetting
                    ' The public user section is copied field by field without conversion. This
                    ' includes AuthNo, the password and its overwrite flag, the tracking fields,
                    ' the print counters and the color send flag.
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

                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' Unlike the server-side block, the public user function limits keep their
                        ' string values unchanged, and no boolean flags are derived from them.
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

            ' Returns the same instance that dest holds, whether the caller supplied it or it was
            ' created above.
            Return dest
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoの変換を行います。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList _
        (ByVal source As v4.DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Builds a new V54 entry from Index, Entry and ActiveDirectoryDomain only. The source
            ' entry must be non-null.
            Return New v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With _
            { _
            .Index = source.Index, _
            .Entry = source.Entry, _
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain _
            }
        End Function

    End Class


End Namespace
