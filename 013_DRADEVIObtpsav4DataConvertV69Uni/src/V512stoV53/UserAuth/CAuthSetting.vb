' Converts the user authentication settings from the V5.1.2s model into the V5.3 model.
' ConvertItem copies the common, authentication, server, tracking and public user blocks into the
' destination, creating it when it is Nothing. ConvertList maps one Active Directory domain entry
' at a time for the rebuilt domain list. Beyond the direct copies, ConvertItem derives the V5.3
' string settings EnablePrint2, EnableScan2, EnablePrintSend2, EnableCopy2 and EnableFaxSend2. For
' the server setting these come from the function flag alone; for the public user they combine the
' function flag with the colour and black-and-white permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V512stoV53.UserAuth
Public Class CAuthSetting
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting

        ' dest is ByRef, so a created object reaches the caller's variable and is also returned.
        ' Existing nested objects such as CommonMode, AuthMode, ServerSetting and
        ' PublicUserSetting are written into, not replaced, so dest must already hold them.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CAuthSetting
        End If

        With dest

            ' ===========================================================
            ' CommonMode
            ' ===========================================================
            With .CommonMode
                ' source and each nested block read below must be non-Nothing; none of them is
                ' checked.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' ===========================================================
            ' AuthMode
            ' ===========================================================
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' ActiveDirectoryDomainInfoList
                    .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The domain list has just been replaced by a new one, so entries previously
                    ' in dest are dropped. It is then filled with one converted entry per source
                    ' entry, in source order; an empty source list leaves it empty.
                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                    Next

                    ' FunctionLimit
                    With .FunctionLimit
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
                        ' 5.1 共通設定へと変更
                        'Enable**2に、設定反映
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                            ' The server setting has only two levels: each Enable...2 value is
                            ' "All" when its function flag is True and "Off" otherwise. For
                            ' example, IsEnableCopy = True gives EnableCopy2 = "All", and False
                            ' gives "Off". No "BlackOnly" is produced here, because no colour
                            ' permission is read for the server setting.
                            .EnableCopy2 = "All"

                        Else
                            .EnableCopy2 = "Off"

                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                            .EnableScan2 = "All"

                        Else
                            .EnableScan2 = "Off"

                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                            .EnablePrintSend2 = "All"

                        Else
                            .EnablePrintSend2 = "Off"

                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                            .EnableFaxSend2 = "All"

                        Else
                            .EnableFaxSend2 = "Off"

                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                            .EnablePrint2 = "All"

                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With

                End With
            End With

            ' ===========================================================
            ' TrackMode
            ' ===========================================================
            With .TrackMode
                ' Only the track type is carried over from the tracking block.
                .TrackType = source.TrackMode.TrackType
            End With

            ' ===========================================================
            ' Public User
            ' ===========================================================
            With .PublicUserSetting
                ' Public user identity and credentials are copied as they are, including Password
                ' and OverWritePassword.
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
                    ' Each print counter copies its limit and its on/off flag. The black-and-white
                    ' and colour IsPrint flags copied here are also what the print, print-send and
                    ' copy levels below are derived from.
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

                ' ColorSend
                With .ColorSend
                    ' ColorSend.IsSend is the colour permission used for the scan and fax levels
                    ' derived below.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ' FunctionLimit
                With .FunctionLimit
                    ' The Boolean function flags are copied unchanged. The Enable...2 strings
                    ' below are computed from source directly, not from these copied values.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    ' 5.1 共通設定へと変更
                    'Enable**２は、Paletteの設定に基づき以下の値も設定する
                    'カラープリントOK
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        'プリント機能OK
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            'カラープリントの印刷OK
                            .EnablePrint2 = "All"
                        Else
                            ' Print level for the public user works as follows. Function off gives
                            ' "Off". Function on with colour printing allowed gives "All".
                            ' Function on with colour denied but black-and-white allowed gives
                            ' "BlackOnly". When print is on but both colour and black-and-white
                            ' printing are denied, no branch assigns, and EnablePrint2 keeps the
                            ' value dest already had. Example: IsEnablePrint True,
                            ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                'モノクロプリントの印刷OK→カラープリントの印刷NG
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        'プリント機能NG
                        .EnablePrint2 = "Off"
                    End If

                    'カラープリントOK
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        'プリント機能OK
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            'カラープリントの印刷OK
                            .EnablePrintSend2 = "All"
                        Else
                            ' EnablePrintSend2 follows the same three-level rule using the same
                            ' colour and black-and-white print permissions. It is likewise left
                            ' unchanged when both permissions are denied while the function is on.
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                'モノクロプリントの印刷OK→カラープリントの印刷NG
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        'プリント機能NG
                        .EnablePrintSend2 = "Off"
                    End If

                    'カラースキャンOK
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        'スキャン機能OK
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            'カラースキャンの実行OK
                            .EnableScan2 = "All"
                        Else
                            'カラースキャンの実行NG
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        'スキャン機能NG
                        .EnableScan2 = "Off"
                    End If

                    'カラーコピーOK
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        'コピー機能OK
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            'カラーコピーの実行OK
                            .EnableCopy2 = "All"
                        Else
                            ' Copy uses the print permissions, not the send permission. Colour
                            ' printing allowed gives "All", black-and-white printing only gives
                            ' "BlackOnly", and both denied leaves EnableCopy2 as it was.
                            If source.PublicUserSetting.BwPrint.IsPrint Then
                                'モノクロプリントの印刷OK→カラープリントの印刷NG
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        'コピー機能
                        .EnableCopy2 = "Off"
                    End If

                    'カラーファクスOK
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        'ファクス機能OK
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            'カラーファクスの実行OK
                            .EnableFaxSend2 = "All"
                        Else
                            'カラーファクスの実行NG
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        ' Scan and fax always get a value. With the function on, ColorSend.IsSend
                        ' True gives "All" and False gives "BlackOnly"; with the function off the
                        ' value is "Off". For example, IsEnableFaxSend True with IsSend False
                        ' gives "BlackOnly".
                        .EnableFaxSend2 = "Off"
                    End If

                End With

            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Each call returns a new domain entry copying Index, Entry and the domain name, so the
        ' converted list shares no entries with the source; source must not be Nothing.
        Dim destItem As New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With destItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return destItem
    End Function

End Class
End Namespace
