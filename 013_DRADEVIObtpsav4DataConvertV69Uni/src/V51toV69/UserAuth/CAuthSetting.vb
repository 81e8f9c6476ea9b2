' Converts a V51 user-authentication setting into the V69 one. ConvertItem walks the setting block
' by block: common mode, auth mode with its server setting, track mode, and the public user
' setting. It copies most values directly and derives the V69 string limits, such as EnablePrint2
' and EnableScan2, from V51 booleans. ConvertList converts a single Active Directory domain entry
' and is called once per entry while the domain list is rebuilt. As elsewhere in this conversion,
' dest may be passed as Nothing and is then created.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V51toV69.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V51toV69.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' An existing dest is updated in place, so V69 fields not named here keep their values. The
    ''' source and every nested block read below must not be Nothing, or a NullReferenceException is
    ''' raised.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV69.Device.UserAuth.CAuthSetting) As DataObjectV69.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV69.Device.UserAuth.CAuthSetting()
        End If

        With dest

            With .CommonMode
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

                'ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new one, so entries already in dest
                    ' are discarded; an empty source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()


                    ' Entries are converted in source order, so a source list of two domains gives
                    ' destination entries 0 and 1 carrying the source Index values.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next
                    ' The boolean flags are copied first, and the string limits after them are
                    ' computed from the same source booleans.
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

                        ' On the server side each string limit depends on its boolean alone,
                        ' giving only "All" or "Off", never "BlackOnly"; for example IsEnableCopy
                        ' False gives EnableCopy2 "Off".
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If


                    End With
                End With
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Every public-user field is copied directly; only the FunctionLimit strings further
            ' down are derived.
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                ' The public user's password is copied unchanged, as is OverWritePassword.
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'TotalPrint
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSend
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

                    ' Print, print-send and copy follow one rule. Disabled gives "Off". Enabled
                    ' gives "All" when colour printing is allowed, else "BlackOnly" when
                    ' black-and-white printing is allowed, else "Off". For example IsEnablePrint
                    ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrint2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' This uses the print permissions rather than any send permission, so whenever
                    ' both functions are enabled the result equals EnablePrint2.
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnablePrintSend2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and fax send depend on ColorSend.IsSend instead: enabled gives "All"
                    ' with colour sending and "BlackOnly" without it, so an enabled function never
                    ' becomes "Off" here.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                        If (source.PublicUserSetting.ColorSend.IsSend) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the same print-based rule as EnablePrint2.
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                        If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                        ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' This follows the same colour-send rule as EnableScan2; for example
                    ' IsEnableFaxSend True with ColorSend.IsSend False gives "BlackOnly".
                    If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                        If (source.PublicUserSetting.ColorSend.IsSend) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V69 entry from one V51 domain entry, copying Index, Entry and the domain name;
    ''' the source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest = New DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function

End Class
End Namespace
