' Converts V42 user authentication settings into the V54 form. ConvertItem goes through the common
' mode, the auth mode with its server setting, the track mode and the public user setting. It
' copies the values and works out the newer string-valued function limits from the older Boolean
' flags. ConvertList rebuilds each Active Directory domain entry for the server setting's list.
' The target is filled in place when given and created when it is Nothing. Every nested part of
' the source is read without checks, so none of them may be Nothing.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V42toV54.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V42toV54.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef, so a caller that passes a Nothing variable gets the new object back in
        ''' it. An existing dest is overwritten member by member, and any member that is not
        ''' assigned keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting) As DataObjectV54.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.CAuthSetting()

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
                    With .ServerSetting
                        ' Only an exact match of the string NdsOverTcpIp is rewritten to Nds. Any
                        ' other server type string is copied unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            'V2_6.ServerSetting.ServerType(6.1)で有効となったServerType("Nds")とそれまで3.1.2で利用できたServerType("NdsOverTcpIp")とが存在します。
                            '3.1.2のServerType("NdsOverTcpIp")から上記の認証方式サーバ設定は(6.1)で有効となったServerType("Nds")へ変換する必要があります。
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        ' Legacy
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        ' V6.1
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The V54 domain list is always replaced by a new list. intRowMax is Count
                        ' - 1, so an empty source list gives -1 and the loop is skipped, which
                        ' leaves the list empty. Otherwise entries are added in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        Dim intRowMax As Integer = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        For i = 0 To intRowMax
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next i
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
                            ' The server setting has no colour permission to consult, so each
                            ' string limit here takes only All or Off from its Boolean flag. For
                            ' example, IsEnableCopy True gives EnableCopy2 All, and IsEnableScan
                            ' False gives EnableScan2 Off.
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
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' The public user's password and its overwrite flag are copied exactly as they
                    ' are.
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    ' The limits and switches are copied as they are. The IsPrint and IsSend flags
                    ' set here are also read below to work out the string function limits.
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
                        ' When IsEnablePrint is True, ColorPrint.IsPrint True gives All. Otherwise
                        ' BwPrint.IsPrint True gives BlackOnly. If both are False, no branch
                        ' assigns, so EnablePrint2 keeps whatever dest already held. When
                        ' IsEnablePrint is False, the result is Off whatever the colour flags are.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print send follows the print rule and uses the same print permissions.
                        ' For example, IsEnablePrintSend True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends on ColorSend.IsSend instead. When scan is enabled it gives
                        ' All if colour sending is allowed and BlackOnly otherwise, so unlike
                        ' print it is always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy follows the print rule. This includes leaving EnableCopy2 unchanged
                        ' when neither colour nor black-and-white printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send follows the scan rule and is based on ColorSend.IsSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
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
        ''' Creates a new V54 domain entry from one V42 entry and copies its index, entry value and
        ''' domain name. The source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim loItem As New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With loItem
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return loItem
        End Function
    End Class
End Namespace
