' Converts V53 user authentication settings into the V31 model. ConvertItem fills or creates a V31
' setting in four passes: common mode, authentication mode with its server settings, track mode
' and the public user setting. Most fields are copied straight across, but the V31 side gets
' translated values for the combined device-and-server auth types, the NDS-over-TCP/IP server
' type, the string-valued function limits and the UserSelect track type. ConvertList converts one
' Active Directory domain entry and is called once per entry of the domain list.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV31.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place and returns it; when dest is Nothing a new object is created and,
        ''' through ByRef, handed back to the caller too. The nested objects reached through With
        ''' are written to, not created, so they must already exist. IsNeedTrack only matters when
        ''' the source track type is UserSelect.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV31.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV31.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV31.Device.UserAuth.CAuthSetting

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' DeviceAndServer takes whatever the source's DefaultAuthType holds,
                    ' DeviceAndExtServer always becomes Device, and every other value is copied
                    ' unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting

                        ' NdsOverTcpIp is renamed to Nds; every other server type string passes
                        ' through as is.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, so converting into the same dest
                        ' twice does not accumulate entries; an empty source list yields an empty
                        ' V31 list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
                            ' Five of these six booleans are overwritten by the string checks
                            ' below, so only IsEnableBox keeps the value copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            ' The With target switches to the source, which is why dest is written
                            ' by its full path. Each string turns into True unless it is exactly
                            ' Off; for example BlackOnly or All both give True, and so does
                            ' Nothing, which VB compares as an empty string.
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
                End With
                With .TrackMode
                    ' The raw value is written first and tested on dest, so only UserSelect is
                    ' replaced and any other track type stays as copied.
                    .TrackType = source.TrackMode.TrackType
                    '「UserSelect」を選択した場合「OnWithUserAuthentication」または「None」に変換する必要がある
                    If .TrackType = "UserSelect" Then
                        ' CConvertDevice passes its app option BulkFunctionConvertUserSelect here,
                        ' so that option alone decides the replacement value.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                With .PublicUserSetting
                    ' Identity, password and tracking fields of the public user are copied without
                    ' translation.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' The IsPrint values copied into BwPrint and ColorPrint are overwritten
                    ' further down from the string limits; only IsLimitOn and Limit keep the
                    ' values set here.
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
                        ' IsSend is recomputed below from the scan and fax-send limits.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        ' As in the server setting, five of these flags are overwritten by the
                        ' string checks below.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        With source.PublicUserSetting.FunctionLimit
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

                            ' All outranks BlackOnly across the print, print-send and copy
                            ' strings: print BlackOnly with copy All gives both True; print
                            ' BlackOnly with the other two Off gives black-and-white only; no All
                            ' or BlackOnly among the three gives both False.
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                If .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = True
                                Else
                                    dest.PublicUserSetting.ColorPrint.IsPrint = False
                                    dest.PublicUserSetting.BwPrint.IsPrint = False
                                End If
                            End If

                            ' Colour send stays allowed unless both scan and fax-send are Off; for
                            ' example scan Off with fax-send All still gives True.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                    End With
                End With
            End With

            ' The same object is also in the caller's variable through the ByRef dest.
            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V31 entry from one source domain entry, copying index, entry and domain
        ''' name; the source entry must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As New DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class
End Namespace
