' Converts the V72 user-authentication settings to the V521 form. ConvertItem walks the common
' mode, the authentication mode with its server settings, the tracking mode and the public-user
' settings, copying most values directly. Along the way it remaps one authentication type and
' derives five server function-limit flags from V72 string fields. ConvertList builds one V521
' Active Directory domain entry and is called once per list element from ConvertItem.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV521.UserAuth
    ''' <summary>
    ''' 認証連動の設定をV52に
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' 項目の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting

            Dim index As Integer = 0
            ' Because dest is ByRef, Nothing is replaced with a new setting that is also written
            ' back to the caller, as CConvertDevice relies on. Nested objects of dest such as
            ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting
            ' are written into, not created, so they must already exist. The source and all of its
            ' nested objects must be non-null as well.
            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.CAuthSetting

            With dest
                '共通設定 
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '認証モード 
                With .AuthMode
                    ' サーバーが外部の場合は、デバイスに変換する。
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        ' Only "DeviceAndExtServer" is rewritten, and it becomes "Device".
                        ' "DeviceAndServer" and every other value are copied as they are,
                        ' including values that differ only in case, because = uses the default
                        ' binary compare.
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser

                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'サーバー設定 
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list is assigned before copying, so when dest is reused its old
                        ' domain entries are dropped rather than duplicated. Each source entry is
                        ' converted by ConvertList and appended in source order; an empty source
                        ' list leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next
                        With .FunctionLimit
                            ' The boolean copies for print, scan, print-send, copy and fax-send
                            ' are overwritten further down by values derived from the V72 string
                            ' fields. Only the remaining flags keep the value copied here, so the
                            ' derived block must stay after these lines.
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

                            '2009/06/20 旧、アドネット
                            With source.AuthMode.ServerSetting.FunctionLimit
                                'フィルタ
                                If String.Equals(.EnablePrint2, "Off") Then
                                    ' Inside With source..., the leading dot refers to the source
                                    ' FunctionLimit, so the destination has to be spelled out in
                                    ' full. Each string maps to a boolean: exactly "Off" gives
                                    ' False, and anything else, including Nothing or an empty
                                    ' string, gives True. For example, IsEnablePrint copied as
                                    ' True with EnablePrint2 "Off" ends up False.
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If String.Equals(.EnablePrintSend2, "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If String.Equals(.EnableCopy2, "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If String.Equals(.EnableScan2, "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If String.Equals(.EnableFaxSend2, "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If
                            End With
                        End With
                    End With
                End With
                '追跡モード 
                With .TrackMode
                    ' Only the track type is carried over from the tracking mode.
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' Public-user identity fields, including the password and the override flag,
                    ' are copied one-to-one with no validation or transformation.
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
                        ' Page limits and their on/off flags for total, black-and-white and colour
                        ' printing are copied as raw values, with no range check or adjustment.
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
                        '一般ユーザーの機能毎に制限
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
            ' Returns the same object held in dest, so callers may use either the return value or
            ' the ByRef variable.
            Return dest
        End Function

        ''' <summary>
        ''' AD ドメイン情報をV52へ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>
        ''' Source 変換元
        ''' 
        ''' Destination　変換先
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates a new V521 entry from the three fields; source must be non-null. ConvertItem
            ' calls it once per domain entry in its loop.
            Return New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With {.Index = source.Index, .Entry = source.Entry, .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function

    End Class
End Namespace
