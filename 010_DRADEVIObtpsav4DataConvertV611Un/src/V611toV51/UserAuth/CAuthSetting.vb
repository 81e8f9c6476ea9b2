' Converts the V611 authentication setting into the V51 one, copying most values directly and
' rewriting those the V51 model handles differently. ConvertItem walks the common, authentication,
' server, tracking and public user sections of the setting, and calls ConvertList once for each
' Active Directory domain entry. The caller decides through IsNeedTrack how a UserSelect track
' type is resolved. The public user's function and print permissions are rebuilt from the V611
' string function limits rather than taken as copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace V611toV51.UserAuth

    ''' <summary>
    ''' 認証設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting
            Dim walker As Integer = 0

            ' dest is ByRef, so a Nothing dest is created and handed back to the caller as well as
            ' returned. The nested sections of dest (CommonMode, AuthMode, ServerSetting,
            ' TrackMode, PublicUserSetting and their parts) are not created here and must already
            ' exist, and every section of source read below must be non-Nothing.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting
            With dest
                'CommonMode
                With .CommonMode
                    ' CommonMode values pass straight through with no conversion.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    ' Only DeviceAndExtServer is rewritten, to Device; DeviceAndServer and every
                    ' other type are copied unchanged.
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        .AuthType = source.AuthMode.AuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' The server type, domain names and the authentication-with-password flag pass
                    ' through unchanged.
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is replaced with a new one before filling, so reusing an
                        ' existing dest does not append to its old entries; each source entry
                        ' becomes a new V51 entry through ConvertList, and the order is kept.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For walker = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(walker)))
                        Next
                        With .FunctionLimit
                            ' The server-side function limits are copied as they stand; unlike the
                            ' public user's limits, none of them is recomputed from the V611
                            ' string fields.
                            .EnablePrint = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                            .EnableScan = source.AuthMode.ServerSetting.FunctionLimit.EnableScan
                            .EnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
                            .EnableCopy = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                            .EnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        End With
                    End With
                End With

                'TrackMode
                'UserSelectは対応なし
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' UserSelect is resolved from IsNeedTrack: True gives OnWithUserAuthentication
                    ' and False gives None. Any other track type stays as copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields and the total print
                    ' limit are copied unchanged. The Limit and IsLimitOn values of both print
                    ' counters also pass through, while their IsPrint flags are recomputed below.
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
                        ' The Is* flags copied above are only a first pass. The V611 string fields
                        ' EnablePrint2, EnablePrintSend2, EnableCopy2, EnableScan2 and
                        ' EnableFaxSend2 then decide print, print-send, copy, scan and fax send.
                        ' Box, manual address input, scan to USB, auth device, mobile print, USB
                        ' read and web browser keep their copied values.
                        Dim MyFunctionLimit As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit
                        ' Only the exact string Off disables a function. All, BlackOnly, any other
                        ' text and Nothing (which Visual Basic's = operator compares as an empty
                        ' string) all enable it.
                        If (MyFunctionLimit.EnablePrint2 = "Off") Then
                            ' dest.PublicUserSetting.FunctionLimit is the same object as the
                            ' enclosing With target, so these writes overwrite the values just
                            ' copied.
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If
                        If (MyFunctionLimit.EnablePrintSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                        End If
                        If (MyFunctionLimit.EnableCopy2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If
                        If (MyFunctionLimit.EnableScan2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If
                        If (MyFunctionLimit.EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' The colour and black-and-white print permissions copied earlier are
                        ' overwritten here, and All in print, print-send or copy wins over
                        ' BlackOnly. For example, Print2 = BlackOnly with Copy2 = All gives both
                        ' True; BlackOnly with no All gives colour False and black-and-white True;
                        ' anything else gives both False.
                        If (MyFunctionLimit.EnablePrint2 = "All") OrElse (MyFunctionLimit.EnablePrintSend2 = "All") OrElse _
                                           (MyFunctionLimit.EnableCopy2 = "All") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf (MyFunctionLimit.EnablePrint2 = "BlackOnly") OrElse (MyFunctionLimit.EnablePrintSend2 = "BlackOnly") OrElse _
                                           (MyFunctionLimit.EnableCopy2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If
                        ' Colour sending, copied from ColorSend above, is turned off only when
                        ' both scan and fax send are Off; Scan2 = Off with FaxSend2 = BlackOnly
                        ' still gives True.
                        If (MyFunctionLimit.EnableScan2 = "Off") AndAlso (MyFunctionLimit.EnableFaxSend2 = "Off") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' アクティブディレクトリドメインリストのコピー
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates a new V51 entry and copies Index, Entry and ActiveDirectoryDomain unchanged;
            ' source must not be Nothing.
            Dim dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function
    End Class

End Namespace
