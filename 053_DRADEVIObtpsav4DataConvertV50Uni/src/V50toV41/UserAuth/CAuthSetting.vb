' Converts V50 user authentication settings into the V41 form. ConvertItem copies the common mode,
' the auth mode with its server settings and function limits, the track mode and the shared public
' user, and ConvertList copies one Active Directory domain entry for it. Options that V41 cannot
' hold are folded down: DeviceAndServer becomes the default auth type, FaxOnly manual input
' becomes Off, and UserSelect tracking is settled by the caller's flag. The string-valued
' EnablePrint2 style limits are applied after the boolean copies and override them, and they also
' produce the public user's colour print and colour send flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Namespace V50toV41.UserAuth
Public Class CAuthSetting
#Region "ConvertItem"
    ''' <summary>
    ''' Works in place on dest's sub-objects, which are written rather than replaced, so the order
    ''' of steps matters. The boolean limit copies come first and are then overwritten by the
    ''' string-based results. IsNeedTrack is read only when the source track type is UserSelect.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV41.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV41.Device.UserAuth.CAuthSetting
        End If

        With dest
            '1.1.1  共通設定
            With .CommonMode
                ' The common mode flags are copied unchanged.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '1.4.3  利用者認証動作
            With .AuthMode
                '2.1.1 旧デバイスの機能制限部分の仕様対応
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' A DeviceAndServer source is replaced by the default type stored beside it.
                    ' Any other value passes through as it stands.
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                '1.4.3.9  サーバー型情報設定
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' A new list always replaces the one in dest. An empty source list gives Count
                    ' - 1 = -1, so the loop below does not run and the list stays empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Entries are added in source order, each one a new V41 object built by
                        ' ConvertList.
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next
                    '1.4.3.13  機能制限

                    With .FunctionLimit
                        ' These boolean copies are provisional for print, scan, print-send, copy
                        ' and fax-send, because the string block below overwrites all five. Only
                        ' box, scan-to-USB, auth device, mobile print, USB read and web browser
                        ' keep the values copied here.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                        'v4内の機能制限変換
                        If (source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
                            ' FaxOnly is mapped to Off. Every other value, including Nothing, is
                            ' copied unchanged.
                            .EnableAddressManualInput = "Off"
                        Else
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        End If

                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser


                        '唯一関わる可能性が有るのはここだけ！
                        With source.AuthMode.ServerSetting.FunctionLimit
                            '印刷機能
                            If .EnablePrint2 = "Off" Then
                                ' The rule for each of the five strings is that only an exact
                                ' "Off" gives False. Any other value gives True, including
                                ' BlackOnly, All, and Nothing, since Nothing compares unequal to
                                ' "Off". For example, EnableCopy2 = "BlackOnly" gives IsEnableCopy
                                ' = True.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            '転送機能
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            'コピー機能
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'スキャン機能
                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            'FAX機能
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With
            End With

            '1.4.4  追跡動作
            With .TrackMode
                ' TrackType is copied first and then checked on dest, so only a UserSelect value
                ' is rewritten.
                .TrackType = source.TrackMode.TrackType
                '2009-12-18 Add
                'UserSelectが有る場合を考慮する
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        ' UserSelect becomes OnWithUserAuthentication when IsNeedTrack is True and
                        ' None when it is False. For example, a source set to UserSelect with the
                        ' flag False ends up as None.
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With


            '1.3.2  共有ユーザー情報設定
            With .PublicUserSetting
                ' The shared user's identity and tracking fields are copied unchanged.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The password is copied as it stands, together with OverWritePassword, which is
                ' copied just before it.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                With .TotalPrint
                    ' The total print limit and its on flag are copied unchanged. The IsPrint
                    ' values copied into BwPrint and ColorPrint below are later overwritten by the
                    ' EnablePrint2, EnablePrintSend2 and EnableCopy2 results.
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
                    ' This copy is provisional, because the EnableScan2 and EnableFaxSend2 check
                    ' at the end always overwrites ColorSend.IsSend.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                '1.3.2.7  共有ユーザー機能別使用範囲設定
                With .FunctionLimit
                    ' As with the server limits, the print, scan, print-send, copy and fax-send
                    ' booleans copied here are overwritten by the string block below.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                    'v4内の機能制限変換
                    If (source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
                        ' The same FaxOnly-to-Off folding is applied to the shared user's manual
                        ' address input.
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    End If

                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    With source.PublicUserSetting.FunctionLimit
                        '以下は旧デバイスの設定に対応
                        '印刷機能
                        If .EnablePrint2 = "Off" Then
                            ' The same rule applies as for the server limits: only an exact "Off"
                            ' disables the function.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        '転送機能
                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        'コピー機能
                        If .EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        'スキャン機能
                        If .EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        'FAX機能
                        If .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        'カラーコピー・印刷・送信、FAXについては別の設定にまとめる
                        '印刷機能にAll
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            ' "All" in any of print, print-send or copy wins over everything else.
                            ' For example, EnablePrint2 = "BlackOnly" with EnableCopy2 = "All"
                            ' gives colour and black-and-white both True. Scan and fax are not
                            ' looked at here.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            ' Reached when none of the three is "All" but at least one is
                            ' "BlackOnly", so only black-and-white printing stays allowed.
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Reached when none of the three is "All" or "BlackOnly", for example
                            ' all three "Off", or Nothing. Both print flags become False.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        'カラー送信
                        'スキャン機能
                        'FAX機能
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            ' ColorSend is off only when scan and fax are each "Off" or "BlackOnly".
                            ' For example, EnableScan2 "Off" with EnableFaxSend2 "All" gives
                            ' True.
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            ' An unexpected value or Nothing in either scan or fax also lands
                            ' here, because it matches neither "Off" nor "BlackOnly".
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With


        End With

        ' The same object is also held in the caller's dest variable, since dest is ByRef.
        Return dest
    End Function
#End Region

#Region "ConvertList"
    ''' <summary>
    ''' Converts a single domain entry despite the name. It always returns a new object, and source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
