' Converts V74 user-authentication settings into V401 form. ConvertItem fills or creates the
' destination section by section: common mode, auth mode with its server settings, track mode, and
' the public-user setting. ConvertList turns one Active Directory domain entry into its V401
' counterpart. Several values are reinterpreted rather than copied: server-based auth types are
' collapsed, string function-limit fields override the Boolean flags copied just before them, and
' a "UserSelect" track type is resolved by the caller's flag. Because the overrides depend on
' running after the plain copies, the order of the blocks matters.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Imports OLDV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports OLDV74_PARAM = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV401.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' IsNeedTrack only matters when the source track type is "UserSelect". dest is ByRef, so a
        ''' newly created object also reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
            End If
            Dim i As Integer = 0

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode

                    'SERVER
                    If source.AuthMode.AuthType = "DeviceAndServer" Then

                        .AuthType = source.AuthMode.DefaultAuthType

                        'EXTSERVER
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then

                        .AuthType = "Device"

                        'DEVICE
                    Else

                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'Server Setting
                    With .ServerSetting

                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces any existing one, so converting into an existing
                        ' dest does not accumulate duplicate domain entries.
                        .ActiveDirectoryDomainInfoList = New Parameter.CActiveDirectoryDomainInfoList()
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each source entry goes through ConvertList, which builds a new V401
                            ' object, so no V74 objects end up in the V401 list.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' Of these copies, only IsEnableBox, IsEnableScanToUsb and
                        ' IsEnableAddressManualInput survive. The other five are overwritten by
                        ' the string-based block that follows.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With

                        ' Only the exact string "Off" gives False, and any other value, such as
                        ' "All" or "BlackOnly", gives True. For example, EnablePrint2 =
                        ' "BlackOnly" sets IsEnablePrint to True.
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
                With .TrackMode
                    ' The type is copied first and then resolved, so every value other than
                    ' "UserSelect" passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        ' For example, a "UserSelect" source with IsNeedTrack True becomes
                        ' "OnWithUserAuthentication", and with IsNeedTrack False becomes "None".
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                With .PublicUserSetting

                    ' The public-user identity and credentials, including the password and track
                    ' binding, are copied unchanged.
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

                    'TotalPrint 
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'Black and White Print
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' This IsPrint, and the one for color print below, are later overwritten
                        ' by the "All"/"BlackOnly" rule derived from the string fields.
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'Color Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'Color Send
                    With .ColorSend
                        ' Overwritten later by the rule that derives IsSend from the scan and fax
                        ' strings.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'Function Limit
                    With .FunctionLimit
                        ' As with the server setting, the five flags that have a string
                        ' counterpart are recomputed below, and only Box, AddressManualInput and
                        ' ScanToUsb keep these copied values.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    'Convert the old string settings to the new Boolean settings
                    With source.PublicUserSetting.FunctionLimit

                        ' Same rule as for the server setting: only the exact "Off" disables the
                        ' function.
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

                        ' "All" in any of the print, print-send or copy fields wins over
                        ' "BlackOnly" in another. For example, EnablePrint2 = "BlackOnly" with
                        ' EnableCopy2 = "All" enables both color and black-and-white printing.
                        If .EnablePrint2 = "All" OrElse _
                            .EnablePrintSend2 = "All" OrElse _
                            .EnableCopy2 = "All" Then

                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        ' Reached only when no field is "All". A single "BlackOnly" then allows
                        ' black-and-white printing but not color.
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse _
                            .EnablePrintSend2 = "BlackOnly" OrElse _
                            .EnableCopy2 = "BlackOnly" Then

                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True

                        Else

                            ' For example, all three fields "Off" disable both color and
                            ' black-and-white printing.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False

                        End If

                        ' Color sending is off only when both scan and fax are "Off". For example,
                        ' EnableScan2 = "Off" with EnableFaxSend2 = "All" still sets IsSend to
                        ' True.
                        If .EnableScan2 = "Off" AndAlso _
                               .EnableFaxSend2 = "Off" Then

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
        ''' Converts a single domain entry despite the name, creating a new V401 object with Index,
        ''' Entry and ActiveDirectoryDomain copied unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As OLDV74_PARAM.CActiveDirectoryDomainInfo) As Parameter.CActiveDirectoryDomainInfo
            Return New Parameter.CActiveDirectoryDomainInfo() With _
                                                      {.Index = source.Index, _
                                                       .Entry = source.Entry, _
                                                       .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function
    End Class

End Namespace
