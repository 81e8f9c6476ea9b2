' Converts the V64 user authentication setting to the V40 model, translating settings that V64
' expresses differently into values V40 can hold. ConvertItem fills or creates the V40 object
' section by section: common mode, auth mode with its server setting and function limits, track
' mode and the public user setting. It uses ConvertList for each Active Directory domain entry.
' Several V40 booleans are first copied and then overwritten from V64 string fields ending in 2,
' so those strings decide the final values. IsNeedTrack only affects how a UserSelect track type
' is mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter


Namespace V64toV40.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Returns the filled V40 setting; dest is ByRef, so passing Nothing creates one and hands
        ''' it back to the caller's variable as well. source and every nested section it reads must
        ''' be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CAuthSetting, _
            ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV40.Device.UserAuth.CAuthSetting

            Dim counter As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.CAuthSetting
            End If

            With dest
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode
                    ' V40 has no combined device-and-server modes. DeviceAndServer becomes
                    ' whatever the source's DefaultAuthType holds, and DeviceAndExtServer becomes
                    ' Device; any other type is copied as is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    ' The remaining auth mode fields and the server identity fields are copied
                    ' unchanged, whichever way AuthType was mapped.
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'CServerSetting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new list, converted entry by
                        ' entry in source order; an empty source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For counter = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(counter)))
                        Next

                        'CFunctionLimit
                        With .FunctionLimit
                            ' The print, scan, print-send, copy and fax-send values copied here
                            ' are overwritten below; only box, scan-to-USB and manual address
                            ' input keep these copied values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'For new function enable different value, must get from old source value
                            With source.AuthMode.ServerSetting.FunctionLimit

                                ' Each string maps to a boolean: only Off gives False, and any
                                ' other value, such as All, BlackOnly or an empty string, gives
                                ' True.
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
                End With

                'TrackMode
                With .TrackMode
                    ' The source track type is copied first and then checked, so only UserSelect
                    ' is translated, based on IsNeedTrack; every other track type passes through
                    ' unchanged.
                    .TrackType = source.TrackMode.TrackType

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
                    ' The identity, password and track fields of the public user are copied
                    ' unchanged.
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
                    'CTotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'Cbwprint
                    With .BwPrint
                        ' IsPrint here is replaced further down by the value derived from the
                        ' strings ending in 2; IsLimitOn and Limit are kept as copied.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'CColorPrint
                    With .ColorPrint
                        ' As with BwPrint, only IsPrint is later recomputed.
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'CUserColorSend
                    With .ColorSend
                        ' This copied flag is later recomputed from EnableScan2 and
                        ' EnableFaxSend2.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'CFunctionLimit
                    With .FunctionLimit
                        ' The same two-stage rule as in the server setting applies: five flags are
                        ' overwritten from the strings below, while box, manual address input and
                        ' scan-to-USB keep these copies.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'For new function enable different value, must get from old source value
                        With source.PublicUserSetting.FunctionLimit

                            ' Same Off-to-False rule as for the server function limit.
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


                            ' Colour and black-and-white print permission come from the print,
                            ' print-send and copy strings together. Any All allows both; otherwise
                            ' any BlackOnly allows only black-and-white; otherwise neither is
                            ' allowed. For example, EnablePrint2 BlackOnly, EnablePrintSend2 Off
                            ' and EnableCopy2 Off give ColorPrint False and BwPrint True, while
                            ' EnableCopy2 All alone gives both True.
                            If Not (.EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All") Then
                                If (.EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly") Then
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = True
                                Else
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = False
                                End If
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            End If

                            ' Colour sending is turned off only when both scan and fax send are
                            ' Off; for example, EnableScan2 Off with EnableFaxSend2 All still
                            ' gives IsSend True.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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
        ''' Makes a new V40 domain entry object per call with the same index, entry and domain name,
        ''' so the converted list holds its own entry objects.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
