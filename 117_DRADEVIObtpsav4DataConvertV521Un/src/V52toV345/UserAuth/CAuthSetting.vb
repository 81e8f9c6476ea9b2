' Copies the authentication settings of a device from one DataObjectV521 object into another of
' the same type, reshaping some values on the way. ConvertItem writes into the sub-objects dest
' already holds, section by section: common mode, authentication mode with its server settings and
' domain list, track mode and the public user. Boolean function limits are first copied and then
' overwritten from their string counterparts, and the public user's print and send permissions are
' then derived from those strings. ConvertList copies one Active Directory domain entry, and
' ConvertItem uses it to rebuild the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V52toV345.UserAuth
''' <summary>
''' 認証関連設定　デバイスプロファイル用Common部
''' </summary>
''' <history>
'''  2012.07.10 対応開始
'''  2012.07.10 CPC2 若干色入り認証項目を削除（再確認）
''' </history>
Public Class CAuthSetting
    ''' <summary>
    ''' バージョンアップ試験未実施項目です。
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV521.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        ' When a dest is passed in, only the fields assigned below change; nested objects such as
        ' CommonMode and AuthMode are filled in place, not replaced.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.CAuthSetting
        End If

        With dest
            '認証共通設定
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '認証モード設定
            With .AuthMode
                ' The combined type DeviceAndServer is not carried over as such: it becomes
                ' whatever the source's DefaultAuthType holds. Any other type is copied unchanged.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'サーバー設定
                With .ServerSetting
                    ' The server type and domain names are copied as they stand; none of them is
                    ' checked or reshaped.
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword  'CLT対応 2009.03.18 

                    '---------------------------------------------
                    '2014/07/10 CPC2 若干色入り認証項目を削除
                    '---------------------------------------------

                    'サーバー個別設定 Kerberos
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is always rebuilt as a new collection of copies made by
                    ' ConvertList, in source order, and an empty source list leaves it empty. Each
                    ' item is cast to CActiveDirectoryDomainInfo, so an item of another type would
                    ' make the cast fail.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For i = 0 To CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count) - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(CType(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), CActiveDirectoryDomainInfo)))
                    Next i

                    '機能制限設定
                    With .FunctionLimit
                        ' These copies are provisional for Print, Scan, PrintSend, Copy and
                        ' FaxSend, which the block below replaces from the string fields. Box,
                        ' ScanToUsb and AddressManualInput keep the copied value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox  'CLT対応 2009.03.18 
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb  'CLT対応 2009.03.18
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput  'CLT対応 2009.03.18

                        'CLT対応 2009.03.18　追加↓

                        With source.AuthMode.ServerSetting.FunctionLimit

                            ' Only the exact string Off disables a function; any other value, such
                            ' as All, BlackOnly or an empty string, sets the flag True. So
                            ' EnablePrint2 BlackOnly with IsEnablePrint False in the source ends
                            ' as True.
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

                        '追加↑

                    End With

                End With
            End With

            '認証トラック設定
            With .TrackMode

                ' The track type is copied first and then, only when it is UserSelect, resolved by
                ' IsNeedTrack: True gives OnWithUserAuthentication, False gives None. Every other
                ' track type passes through unchanged.
                .TrackType = source.TrackMode.TrackType

                If .TrackType = "UserSelect" Then

                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If

                End If

            End With

            'パブリックユーザー設定
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                '20121120 自己登録許可対応 start.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                '20121120 自己登録許可対応 end.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                ' The limit counts and limit switches copied here are not touched again; only
                ' IsPrint of BwPrint and ColorPrint and IsSend of ColorSend are replaced further
                ' down.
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
                    ' As in the server section, these copies are overwritten for Print, PrintSend,
                    ' Copy, Scan and FaxSend, while Box, AddressManualInput and ScanToUsb keep the
                    ' source's booleans.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    'V4

                    'CLT対応　追加　2009.03.18　↓

                    With source.PublicUserSetting.FunctionLimit

                        ' Same rule as for the server limits: Off gives False and every other
                        ' value gives True. The checks read the source strings, which the later
                        ' IsPrint and IsSend steps read again.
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

                        ' Overwrites the IsPrint values copied above. If print, print-send or copy
                        ' is "All", both flags become True; failing that, "BlackOnly" gives
                        ' ColorPrint False and BwPrint True. Otherwise both are False. For example,
                        ' print "Off", print-send "Off", copy "BlackOnly" gives False and True; all
                        ' three "Off" gives False and False.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then

                            '2014/07/10
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then

                            '2014/07/10
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        Else
                            ' This branch is reached when none of the three strings is All or
                            ' BlackOnly, which includes values other than Off, such as an empty
                            ' string. Those still set the enable flags True above, yet give no
                            ' print permission here.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Overwrites the copied IsSend. It is False only when scan and fax send are
                        ' each "Off" or "BlackOnly"; scan "Off" with fax "All" gives True.
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With

                    'CLT対応　追加　2009.03.18　↑


                End With
            End With


        End With

        ' dest is also returned, so callers may use either the ByRef argument or the return value.
        Return dest

    End Function

    ''' <summary>
    ''' バージョンアップ試験未実施項目です。
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Each call returns a new object with the three fields copied, so the rebuilt domain list
        ' shares no entry with the source list.
        Dim target As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With target
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return target

    End Function

End Class
End Namespace
