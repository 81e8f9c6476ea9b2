' Converts V74 user-authentication settings into the V515s model. ConvertItem fills the
' destination section by section, creating it when Nothing: common mode, auth mode with its server
' settings and domain list, track mode, then the public user. Most values are plain copies. The
' exceptions are that two combined auth types are collapsed, a "UserSelect" track type is resolved
' with IsNeedTrack, and five function flags are rewritten from newer string fields after being
' copied. The public user's print and colour-send permissions are recomputed last, so that final
' block decides them. ConvertList turns one domain entry into a new V515s entry.
Namespace V74toV515s.UserAuth
Public Class CAuthSetting
#Region "共通"
    ''' <summary>
    ''' AuthSettingsのコンバート
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">&gt;変換先オブジェクト</param>
    ''' <returns>変換オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV515s.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DataObjectV515s.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        ' dest is ByRef, so a caller passing Nothing gets the new object back in its variable as
        ' well as in the return value.
        If dest Is Nothing Then
            dest = New DataObjectV515s.Device.UserAuth.CAuthSetting
        End If

        With dest

            '共通モード
            With .CommonMode
                ' The limit action and the no-auth print and pull-scan switches are copied
                ' unchanged.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証モード
            'AuthTypeにExternallyServerがフォーマットされているのを修正
            With .AuthMode
                ' Two combined auth types are not carried over: "DeviceAndServer" becomes the
                ' source's DefaultAuthType, and "DeviceAndExtServer" becomes "Device". Any other
                ' value is copied. For example, a source of "DeviceAndExtServer" yields "Device"
                ' whatever its default is.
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

                'サーバ認証設定
                With .ServerSetting
                    ' The server type, domain names, NDS values and password requirement are
                    ' copied unchanged.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' A fresh list replaces any list dest held, so entries are never appended to
                    ' old ones. Each source entry is converted by ConvertList in index order, and
                    ' an empty source list leaves the new list empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    'センターサーバー
                    With .FunctionLimit
                        ' These booleans are copied first, but Print, Scan, PrintSend, Copy and
                        ' FaxSend are overwritten just below from the string fields. Only the
                        ' remaining seven keep their copied values.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        '追加5.1.1へのConv制御
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Inside this With the leading dot refers to the source, so dest is
                            ' written through its full path. Only the exact value "Off" turns a
                            ' function off; any other value, such as "All" or "BlackOnly", turns
                            ' it on.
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

                        End With 'End of [追加5.1.1へのConv制御]


                    End With

                End With

            End With

            'トラック認証モード
            With .TrackMode
                ' The copied type is checked just below. With IsNeedTrack True, "UserSelect"
                ' becomes "OnWithUserAuthentication"; otherwise it becomes "None". Every other
                ' track type is kept as copied.
                .TrackType = source.TrackMode.TrackType

                'UserSelect（Mugenからの制御バグ）対応
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If

            End With

            'パブリックユーザー設定
            '権限制御変更
            With .PublicUserSetting

                ' 基本項目
                .AuthNo = source.PublicUserSetting.AuthNo
                ' The identity, password and track fields are copied as they are.
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID


                ' 総印刷制限
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                ' モノクロ印刷
                With .BwPrint
                    ' [Mod] 旧Limitと上下関係注意
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    ' The IsPrint value copied here is only provisional: the legacy mapping after
                    ' this With block overwrites it for both mono and colour.
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' カラー印刷
                With .ColorPrint
                    ' [Mod] 旧Limitと上下関係注意
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' カラー送信
                ' カラー送信[追加]
                With .ColorSend
                    ' This value is also provisional: IsSend is recomputed from the scan and fax
                    ' string fields after this With block.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ' 機能制限・Visible制御
                ' センターサーバー
                With .FunctionLimit
                    ' As in the server setting, the Print, Scan, PrintSend, Copy and FaxSend
                    ' booleans copied here are replaced below by values derived from the string
                    ' fields.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    ' [Mod] ScanToUSB追加
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    ' [Mod] MobilePrint追加
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    ' [Mod]UsbReadd追加
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead

                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    '追加5.1.1へのConv制御
                    With source.PublicUserSetting.FunctionLimit
                        ' The same "Off"-only rule as for the server setting is applied to the
                        ' public user. dest is again written through its full path because the dot
                        ' refers to the source.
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

                    End With 'End of [追加5.1.1へのConv制御]

                End With


            End With

            ' 旧仕様用の設定をConvertする
            If source.PublicUserSetting.FunctionLimit.EnablePrint2 = "All" OrElse _
               source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All" OrElse _
               source.PublicUserSetting.FunctionLimit.EnableCopy2 = "All" Then

                ' Legacy print permission is derived from Print, PrintSend and Copy. If any of
                ' them is "All", colour and mono are both allowed; otherwise, if any is
                ' "BlackOnly", mono only is allowed; otherwise neither is. "All" is tested first,
                ' so Print "BlackOnly" with Copy "All" allows both.
                dest.PublicUserSetting.ColorPrint.IsPrint = True
                dest.PublicUserSetting.BwPrint.IsPrint = True
            ElseIf source.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly" OrElse _
                   source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly" OrElse _
                   source.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                dest.PublicUserSetting.ColorPrint.IsPrint = False
                dest.PublicUserSetting.BwPrint.IsPrint = True
            Else
                ' 印刷不許可
                dest.PublicUserSetting.ColorPrint.IsPrint = False
                ' Reached when none of the three fields is "All" or "BlackOnly", for instance when
                ' all three are "Off".
                dest.PublicUserSetting.BwPrint.IsPrint = False
            End If

            ' Colour send is off only when both Scan and FaxSend are exactly "Off"; if either has
            ' any other value, IsSend ends up True.
            If source.PublicUserSetting.FunctionLimit.EnableScan2 = "Off" AndAlso _
                source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off" Then
                dest.PublicUserSetting.ColorSend.IsSend = False

            Else
                dest.PublicUserSetting.ColorSend.IsSend = True

            End If

        End With

        ' When dest started as Nothing, this same new object has also been assigned to the
        ' caller's ByRef variable.
        Return dest

    End Function

    ''' <summary>
    '''	ActiveDirectoryDomainInfoを変換するメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                            ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                ) As DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Each call makes a new entry and copies the index, entry and domain; source must not be
        ' Nothing.
        Dim dest As New DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' コピー先オブジェクトのセット（入ってきたオブジェクトに含まれる項目を対象とする）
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
