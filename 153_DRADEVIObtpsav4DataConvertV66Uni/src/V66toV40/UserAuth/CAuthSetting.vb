' Converts a V66 user-authentication setting into the V40 form. ConvertItem walks the common mode,
' the authentication mode with its server settings, the tracking mode and the public-user
' settings. It copies most fields directly but translates some values. It collapses the two
' combined authentication types and turns string-valued function limits such as "Off", "All" and
' "BlackOnly" into booleans. It also resolves a user-selected tracking type through the
' IsNeedTrack argument. ConvertList converts one Active Directory domain entry, and ConvertItem
' calls it for each entry in the domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V66toV40.UserAuth
   Public Class CAuthSetting

    ''' <summary>
    ''' AuthSettingへ変換
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <param name="IsNeedTrack"></param>
    ''' <returns>クラスメンバー</returns>
    ''' <remarks>型が違う物同士のコピー方法</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV40.Device.UserAuth.CAuthSetting
        ' index is reused as the loop counter for the Active Directory domain list below.
        Dim index As Integer = 0

        ' dest is ByRef: when the caller passes Nothing, its variable receives the newly created
        ' setting, which is also the return value; an existing object is overwritten in place.
        If (dest Is Nothing) Then
            dest = New DataObjectV40.Device.UserAuth.CAuthSetting
        End If

        With dest
            '----------------------
            ' CommonMode
            '----------------------
            With .CommonMode
                ' The common-mode limit action and the two no-authentication flags are copied
                ' without translation.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '----------------------
            ' AuthMode
            '----------------------
            ' DeviceAndServerの場合はデフォルト、
            ' DeviceAndExtServerの場合はDeviceにする
            With .AuthMode
                ' Only these two values are remapped; every other AuthType string, for example
                ' "Device", is passed through unchanged, with no check against a list of allowed
                ' values.
                If (source.AuthMode.AuthType = "DeviceAndServer") Then
                    .AuthType = source.AuthMode.DefaultAuthType
                ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If

                ' Apart from AuthType, the remaining AuthMode and ServerSetting fields, including
                ' the default Active Directory domain, are copied as they are.
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                '-- ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    '-- ActiveDirectoryDomainInfoList(コレクション)
                    .ActiveDirectoryDomainInfoList = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The V40 domain list has just been replaced with a new one and is filled with
                    ' one freshly converted entry per source entry, in source order, so entries
                    ' left in dest from earlier calls do not survive.
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next

                    '-----------------------------------
                    '-- ServerSetting.FunctionLimit
                    '-----------------------------------
                    With .FunctionLimit
                        ' The direct copies for Print, Scan, PrintSend, Copy and FaxSend are
                        ' provisional: the block below overwrites those five from the
                        ' EnablePrint2-style string fields, so only Box, ScanToUsb and
                        ' AddressManualInput keep the values copied here.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' The With target switches to the source here, so every write inside names
                        ' dest's full path; a leading-dot member in this block would refer to the
                        ' source object.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Print
                            If (.EnablePrint2 = "Off") Then
                                ' Each of these string values maps to a boolean by one rule: "Off"
                                ' gives False, and any other value, for example "All" or
                                ' "BlackOnly", gives True.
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
                            ' EnableCopy2
                            If (.EnableCopy2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            ' EnableScan2
                            If (.EnableScan2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            ' EnableFaxSend2
                            If (.EnableFaxSend2 = "Off") Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With

                    End With

                End With

            End With

            '----------------------
            ' TrackMode
            '----------------------
            With .TrackMode
                ' The source tracking type is copied first and then checked on the destination, so
                ' only the value "UserSelect" is rewritten and every other type passes through.
                .TrackType = source.TrackMode.TrackType

                ' TrackType : 連動ユーザー認証時UserSelectの場合の対応
                If (.TrackType = "UserSelect") Then
                    ' CConvertDevice passes the application's BulkFunctionConvertUserSelect option
                    ' here: True turns "UserSelect" into "OnWithUserAuthentication", and False
                    ' turns it into "None".
                    If (IsNeedTrack = True) Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '----------------------
            ' PublicUserSetting
            '----------------------
            With .PublicUserSetting
                ' The public-user identity fields, including the password and its overwrite flag,
                ' are copied verbatim.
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

                ' BwPrint(モノクロコピー制限)
                With .BwPrint
                    ' The IsPrint value copied here, and the one for ColorPrint below, is replaced
                    ' later from the string-valued function limits; only IsLimitOn and Limit keep
                    ' these copied values.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                ' ColorPrint(カラーコピー制限)
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                ' ColorSend(カラースキャン/FAX/boxカラー送信制限)
                With .ColorSend
                    ' This value is also replaced below: ColorSend.IsSend is recomputed from
                    ' EnableScan2 and EnableFaxSend2.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                ' FunctionLimit
                With .FunctionLimit
                    ' As in the server-side block, Print, Scan, PrintSend, Copy and FaxSend are
                    ' overwritten below, while Box, AddressManualInput and ScanToUsb keep these
                    ' copied booleans.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' dest is written through its full path again inside this block, because the
                    ' With target is the source limit object; the same "Off" gives False rule
                    ' applies to each flag.
                    With source.PublicUserSetting.FunctionLimit
                        ' Print
                        If (.EnablePrint2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        ' PrintSend
                        If (.EnablePrintSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        ' EnableCopy2
                        If (.EnableCopy2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        ' EnableScan2
                        If (.EnableScan2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        ' EnableFaxSend2
                        If (.EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If
                        ' EnablePrint2、EnableCopy2、EnablePrintSend2のどれか一つがAllの時
                        If (.EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All") Then
                            ' "All" is checked before "BlackOnly", so it wins: EnablePrint2 =
                            ' "BlackOnly" with EnableCopy2 = "All" gives True for both colour and
                            ' mono, and EnableScan2 and EnableFaxSend2 play no part in this
                            ' choice.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                            ' EnablePrint2、EnableCopy2、EnablePrintSend2のどれか一つがBlackOnlyの時
                        ElseIf (.EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly") Then
                            ' This branch runs when none of the three values is "All" but at least
                            ' one is "BlackOnly": mono printing stays allowed and colour is
                            ' denied.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' This branch runs when none of the three values is "All" or
                            ' "BlackOnly", for example all "Off", and both print permissions are
                            ' cleared.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' ColorSend
                        If (.EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off") Then
                            ' Colour sending is denied only when both scan and fax send are "Off";
                            ' for example, EnableScan2 = "Off" with EnableFaxSend2 = "All" still
                            ' gives True.
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo を V40へコピー
    ''' </summary>
    ''' <param name="source">V66:コピー元</param>
    ''' <returns>V40:コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Returns a new V40 entry on every call, with Index, Entry and ActiveDirectoryDomain
        ' copied unchanged; the source entry is not modified.
        Dim dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest
    End Function

   End Class
End Namespace
