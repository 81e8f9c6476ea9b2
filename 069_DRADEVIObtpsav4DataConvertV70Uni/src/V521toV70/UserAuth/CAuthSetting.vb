' Converts V521 user-authentication settings into V70 form. ConvertItem fills a supplied or newly
' created V70 setting by copying the common mode, the authentication mode with its server
' settings, the track mode and the public user settings. It calls ConvertList once for each Active
' Directory domain entry. Beyond plain copies, it derives the V70 string-valued function limits,
' such as EnablePrint2 and EnableCopy2, from the V521 booleans. Server-side limits become only
' "All" or "Off", while the public user's limits also depend on its color print and color send
' permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports C70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports C521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports P521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports C = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports P = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports CauthUseSetting70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter


Namespace V521toV70.UserAuth
Public Class CAuthSetting

#Region "AuthSetting"

    ''' <summary>
    ''' 変換先将来版CAuthSetting生成
    ''' </summary>
    ''' <param name="source">元データのCAuthSetting</param>
    ''' <returns>将来版CAuthSetting</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting _
                                       , ByRef dest As C70.CAuthSetting) As C70.CAuthSetting
        Dim i As Integer = 0

        ' dest is ByRef, so a new instance created here also replaces Nothing in the caller's
        ' variable. Every nested block below is written into objects that dest already holds. The
        ' source is dereferenced throughout without null checks.
        If dest Is Nothing Then
            dest = New C70.CAuthSetting
        End If

        With dest

            With .CommonMode ' as  Parameter.CCommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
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
                    ' The domain list is replaced by a new one rather than added to, so any
                    ' entries already in a reused dest are dropped.
                    .ActiveDirectoryDomainInfoList = New P.CActiveDirectoryDomainInfoList
                    ' count is the last index. For an empty source list it is -1 and the loop does
                    ' not run. Entries are converted in order, so each keeps its position.
                    Dim count As Integer = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    i = 0
                    While i <= count
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        i += 1
                    End While
                    '最小公倍数のみに設定する。
                    With .FunctionLimit
                        ' The boolean limits are copied unchanged and are kept alongside the
                        ' string forms derived from them below.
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

                        ' Each server-side string limit depends only on its matching boolean: True
                        ' gives "All" and False gives "Off". "BlackOnly" is never produced for the
                        ' server setting.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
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


            ' Only TrackType is carried over from the track mode.
            .TrackMode.TrackType = source.TrackMode.TrackType

            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' OverWritePassword and Password are copied as they are, with no transformation.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                ' The limits and on flags for total, black-and-white and color printing are copied
                ' separately. The color and black-and-white IsPrint flags also drive the public
                ' user's string limits below.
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
                .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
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
                    ' For print, print-send and copy, a disabled function gives "Off". An enabled
                    ' one gives "All" when color printing is allowed, or "BlackOnly" when only
                    ' black-and-white printing is allowed. Example: IsEnableCopy True,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True give EnableCopy2
                    ' "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Uses the same rule as EnablePrint2, keyed on IsEnablePrintSend.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send follow ColorSend instead, and BwPrint plays no part.
                    ' Enabled with color send gives "All", enabled without it gives "BlackOnly",
                    ' and disabled gives "Off".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Uses the same rule as EnablePrint2, keyed on IsEnableCopy.
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        If source.PublicUserSetting.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Uses the same rule as EnableScan2, keyed on IsEnableFaxSend.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        If source.PublicUserSetting.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With ' P.CAuthUserSetting.FunctionLimit()
            End With ' P.CAuthUserSetting

        End With ' C70.CAuthSetting

        ' Returns the same object that dest now holds.
        Return dest
    End Function

#End Region
#Region "ConvertList"
    ''' <summary>
    ''' Creates a new V70 domain entry that copies Index, Entry and the domain name unchanged.
    ''' source must be non-null.
    ''' </summary>
    Public Shared Function ConvertList(source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As C.Parameter.CActiveDirectoryDomainInfo
        Dim result As New C.Parameter.CActiveDirectoryDomainInfo

        result.Index = source.Index
        result.Entry = source.Entry
        result.ActiveDirectoryDomain = source.ActiveDirectoryDomain

        Return result
    End Function

#End Region
End Class
End Namespace
