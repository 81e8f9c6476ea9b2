' Converts authentication policy settings from the V55 data objects to V422 ones. ConvertItem
' works through the setting group by group: common mode, then authentication mode with its server
' settings, then track mode, then the public user. Most fields are copied directly, but the
' authentication and track types are remapped, and several function-limit flags are recomputed
' from string-valued V55 fields. For the public user, the colour print, black-and-white print and
' colour send permissions are also derived from those strings. ConvertList converts one Active
' Directory domain entry and is called once per entry from ConvertItem.
Option Explicit On
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth

Namespace V55toV422.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証ポリシー設定を変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting _
                                                     , ByRef dest As DataObjectV422.Device.UserAuth.CAuthSetting _
                                                     , ByVal IsNeedTrack As Boolean _
                                                     ) As DataObjectV422.Device.UserAuth.CAuthSetting

            If (dest Is Nothing) Then
                dest = New DataObjectV422.Device.UserAuth.CAuthSetting
            End If

            Dim index As Integer = 0

            With dest
                ' 共通モード
                With .CommonMode
                    ' Common mode values are copied as they are, with no mapping.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' 認証モード
                With .AuthMode
                    ' The two combined modes are rewritten: "DeviceAndServer" takes the source's
                    ' DefaultAuthType, and "DeviceAndExtServer" becomes "Device". Every other
                    ' value is copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' Server settings are written into the ServerSetting object that the
                    ' destination AuthMode already holds; only the domain info list is replaced
                    ' with a new one.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '２つのObjectでコレクションクラス名が異なってはいるが、新規にしか作成しないため
                        'コレクションに要素数が 0 なら、何もしない
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        ' Each source entry becomes a new V422 entry through ConvertList, in the
                        ' same order and keeping its Index value. For example, a list of two
                        ' domains yields two entries with their original indexes.
                        For index = 0 To CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList, System.Collections.CollectionBase).Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        With .FunctionLimit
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

                            '新機能に関連したパラメータの変換
                            With source.AuthMode.ServerSetting.FunctionLimit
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
                            End With

                        End With
                    End With
                End With

                ' トラックモード
                With .TrackMode
                    ' The source type is copied first and then tested on the destination, so only
                    ' "UserSelect" is rewritten. For example, with IsNeedTrack False a source
                    ' "UserSelect" becomes "None", while any other type passes through untouched.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' パブリックユーザー情報
                With .PublicUserSetting
                    ' Identity fields, including the password and track identifiers, are copied
                    ' unchanged.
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
                    ' 合計印刷制限
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    ' 白黒印刷制限
                    With .BwPrint
                        ' The IsPrint values copied into BwPrint and ColorPrint, and IsSend in
                        ' ColorSend, are provisional: the derivation at the end of this block
                        ' overwrites them. The Limit and IsLimitOn values copied here stay as they
                        ' are.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    ' カラー印刷制限
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    ' カラー送信
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' 機能制限
                    With .FunctionLimit
                        ' As in the server setting, the print, print-send, copy, scan and fax-send
                        ' flags copied here are overridden below by the string fields, and the
                        ' remaining seven stay as copied.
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

                        ' Here too the With targets the source, so results are written through
                        ' dest explicitly.
                        With source.PublicUserSetting.FunctionLimit
                            '新機能に関連したパラメータの変換
                            '画面上でチェックが入っていれば常にTrue
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            'これまでのモノクロ・フルカラーの排他仕様を考慮しつつ設定する
                            'EnablePrint2とEnablePrintSend2は片方だけ変更される場合もある
                            'EnableCopy2とEnableScan2、EnableFaxSend2はいずれもモノクロ・フルカラー共通で変更される

                            'カラー印刷がOnならどの機能に対してもカラー印刷をOnにする
                            If .EnablePrint2 = "All" OrElse
                            .EnablePrintSend2 = "All" OrElse
                            .EnableCopy2 = "All" Then
                                ' Any "All" among the three print-related fields wins over a
                                ' "BlackOnly" in another field. For example, Print2 "BlackOnly"
                                ' with Copy2 "All" still allows both colour and black-and-white
                                ' printing. Scan2 and FaxSend2 never affect these two flags.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                                ' モノクロ印刷のみがOnならどの機能に対してもモノクロ印刷をOnにする
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse
                            .EnablePrintSend2 = "BlackOnly" OrElse
                            .EnableCopy2 = "BlackOnly" Then
                                ' Reached when none is "All" but at least one is "BlackOnly". Only
                                ' black-and-white printing is allowed.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' Reached only when none of the three is "All" or "BlackOnly", for
                                ' example when all are "Off". Colour and black-and-white printing
                                ' are both turned off. By contrast, Print2 "Off",
                                ' PrintSend2 "BlackOnly" and Copy2 "Off" take the branch above and
                                ' allow black-and-white only.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            'スキャンかファクス送信機能を使えるならカラー送信をOnにする
                            If .EnableScan2 <> "All" AndAlso .EnableFaxSend2 <> "All" Then
                                ' Colour send is off unless scan or fax send is "All".
                                ' For example, Scan2 "Off" with FaxSend2 "All" still enables it.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                ' Reached when scan or fax send is "All". A "BlackOnly" value
                                ' enables the function above but not colour send here: for
                                ' example, Scan2 "BlackOnly" with FaxSend2 "Off" gives
                                ' IsEnableScan True and IsSend False.
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                    End With

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns a new V422 entry on every call, copying its index, entry value and domain name.
        ''' ConvertItem relies on this to fill the freshly created domain list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class

End Namespace
