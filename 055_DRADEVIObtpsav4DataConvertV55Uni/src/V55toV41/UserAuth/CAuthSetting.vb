' Converts the V55 authentication settings into the V41 form, mostly by copying into a destination
' object. Some values are remapped because V41 lacks them: the combined auth types, the FaxOnly
' manual-input option and the UserSelect track type. The V55 per-function string limits are read
' after the plain flags and overwrite the V41 boolean flags. For the public user, they also decide
' the colour print, black-and-white print and colour send permissions. ConvertList supplies one
' V41 Active Directory domain entry for each V55 entry.
Namespace V55toV41.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証機能設定データを40用に変換する
    ''' </summary>
    ''' <param name="source">55のデータ</param>
    ''' <param name="dest">nothing前堤で利用されていない</param>
    ''' <param name="IsNeedTrack">55の共通認証設定の認証毎にPC管理の場合、足りないパラメータをこのSWに従って埋める</param>
    ''' <remarks>v55設定引き継ぎ用</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DataObjectV41.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        ' A Nothing dest is replaced by a new object, which also reaches the caller through the
        ' ByRef argument; a dest that is passed in is filled in place.
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.UserAuth.CAuthSetting
        End If

        With dest


            ' CommonMode, and later ServerSetting and PublicUserSetting, are filled inside
            ' sub-objects that dest already holds; none of them is replaced here.
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With .AuthMode
                '5555にDAEがあるかどうかのフラグは存在しないので、その場合、コピー元5555の初期値を見る。
                If (source.AuthMode.AuthType = "DeviceAndServer") Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                ' 5050では、パスワード付きPC管理者には、「PC管理者」を設定いれていたが、5555からは「使用しない」復元時なし
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                'v41に、「PC管理者」を使用しないは、そもそも存在していないのでなし

                With .ServerSetting
                    ' The server type and domain names are copied as strings without any checking.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    '複数ドメインの処理追加s
                    .ActiveDirectoryDomainInfoList = New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next i
                    '複数ドメインの処理追加e
                    With .FunctionLimit

                        ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and
                        ' IsEnableFaxSend are only provisional here; the string checks further
                        ' down run later and overwrite all five.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        'てきとうな値だったので正しくFaxOnlyが無かったとき処理を修正する
                        If source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                            .EnableAddressManualInput = "Off"
                        Else
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        End If
                        ' IsEnableBox, IsEnableScanToUsb and these four flags have no string
                        ' counterpart below, so their copied values are final.
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        '新機能制御：印刷可/不可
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

            'トラック情報登録

            With .TrackMode
                ' The V55 value is copied first and then tested on the dest side. Only UserSelect
                ' is rewritten, using the IsNeedTrack switch; other track types pass through
                ' unchanged.
                .TrackType = source.TrackMode.TrackType

                If .TrackType = "UserSelect" Then
                    'track用判定使う
                    If IsNeedTrack Then
                        '付きにする
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        'なしにする
                        .TrackType = "None"
                    End If
                End If

            End With

            ' The public user's settings are copied one to one and then adjusted below from the
            ' V55 string limits.
            With .PublicUserSetting
                ' The password fields are passed through unchanged; nothing here checks or
                ' transforms them.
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
                ' The IsPrint values copied into BwPrint and ColorPrint, and IsSend in ColorSend,
                ' are overwritten later by the rules derived from the string limits. Limit and
                ' IsLimitOn are kept as copied.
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
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    'てきとうな値だったので正しくFaxOnlyが無かったとき処理を修正する
                    If source.PublicUserSetting.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    End If

                    ' As for the server limits, scan-to-USB, box and the four flags below stay as
                    ' copied.
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    '新機能制御：印刷可/不可
                    With source.PublicUserSetting.FunctionLimit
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

                        ' Print, print-send and copy together decide colour and black-and-white
                        ' printing. Any All enables both; otherwise any BlackOnly enables only
                        ' black-and-white; otherwise both are off. For example, print BlackOnly
                        ' with copy All gives both True, because the All test runs first.
                        If .EnablePrint2 = "All" OrElse _
                           .EnablePrintSend2 = "All" OrElse _
                           .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                               .EnablePrintSend2 = "BlackOnly" OrElse _
                               .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Reached when none of the three is All or BlackOnly, for example when
                            ' all are Off or when they hold values that the tests do not name.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Color sending is disabled unless scan or fax send is "All". For
                        ' example, scan "Off" with fax "BlackOnly" gives IsSend False.
                        If .EnableScan2 <> "All" AndAlso _
                           .EnableFaxSend2 <> "All" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With

            End With

        End With

        ' Returns the same object that the caller now holds through dest.
        Return dest

    End Function

    ''' <summary>
    ''' Creates a new V41 domain entry carrying the Index, Entry and domain name of one V55 entry;
    ''' the source entry must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim Data As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With Data
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return Data

    End Function

End Class
End Namespace
