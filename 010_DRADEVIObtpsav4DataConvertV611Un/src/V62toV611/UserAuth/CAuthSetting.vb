' Converts a V62 user authentication setting into the V611 model. ConvertItem fills a destination,
' created when Nothing, section by section: common mode, auth mode with its server setting and
' function limits, track mode, and public user setting. It uses ConvertList for each Active
' Directory domain entry. Most values are copied unchanged. The exceptions are the DeviceAndServer
' auth type, five server function-limit flags derived from On/Off strings, and the UserSelect
' track type, which IsNeedTrack resolves.
Option Strict Off
Option Explicit On

Namespace V62toV611.UserAuth
    Public Class CAuthSetting

#Region "Convert CAuthSetting"

        ''' <summary>
        ''' dest is ByRef, so a Nothing argument is replaced by the new object both in the caller's
        ''' variable and in the return value. source and every nested section read below must be
        ''' non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting
            Dim nCount As Integer = 0
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting

            With dest
                ' CommonMode, AuthMode, ServerSetting, TrackMode, PublicUserSetting and their
                ' children are filled in place, not created, so a new destination must already
                ' contain them; only the domain list is newly built.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode

                    ' DeviceAndServer is not carried over; a source with that type takes whatever
                    ' its DefaultAuthType holds. Any other auth type is copied as is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = (source.AuthMode.DefaultAuthType)
                    Else
                        .AuthType = (source.AuthMode.AuthType)
                    End If

                    .IsListOn = (source.AuthMode.IsListOn)
                    .AssignedAuthUser = (source.AuthMode.AssignedAuthUser)
                    .IsPublicUser = (source.AuthMode.IsPublicUser)
                    .IsBoxAdmin = (source.AuthMode.IsBoxAdmin)

                    With .ServerSetting
                        .ServerType = (source.AuthMode.ServerSetting.ServerType)
                        .ActiveDirectoryDomain = (source.AuthMode.ServerSetting.ActiveDirectoryDomain)
                        .NtlmDomain = (source.AuthMode.ServerSetting.NtlmDomain)
                        .NdsTree = (source.AuthMode.ServerSetting.NdsTree)
                        .NdsContext = (source.AuthMode.ServerSetting.NdsContext)
                        .AuthenticationWithPassword = (source.AuthMode.ServerSetting.AuthenticationWithPassword)
                        .DefaultActiveDirectoryDomain = (source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain)
                        ' A new list replaces whatever dest held, so domain entries are never
                        ' merged. An empty source list leaves the list empty; otherwise each entry
                        ' is appended in index order through ConvertList.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        For nCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(nCount)))
                        Next

                        ' These Boolean copies run first. For print, print-send, copy, scan and
                        ' fax-send they are then overwritten from the string fields below, so
                        ' those five depend only on the strings and moving this block after them
                        ' would change the result.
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
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
                            ' The With target is now the source, so the destination is spelled out
                            ' in full. Only a value equal to Off clears a flag; any other text,
                            ' including an empty string or Nothing, which VB compares as empty,
                            ' turns it on. For example, IsEnablePrint True with EnablePrint2 Off
                            ' yields False.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If (.EnablePrint2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If
                                If (.EnablePrintSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If
                                If (.EnableCopy2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If
                                If (.EnableScan2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If
                                If (.EnableFaxSend2 = "Off") Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                        End With


                    End With

                End With


                With .TrackMode
                    ' The track type is copied before it is checked, so the test below reads the
                    ' value just written to the destination.
                    .TrackType = (source.TrackMode.TrackType)

                    ' UserSelect is resolved to a fixed type: OnWithUserAuthentication when
                    ' IsNeedTrack is True, otherwise None. Every other track type passes through
                    ' unchanged.
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                ' The public user's number, type, address, name, password and overwrite flag,
                ' track link, icon, and print and send limits are all copied unchanged.
                With .PublicUserSetting

                    .AuthNo = (source.PublicUserSetting.AuthNo)
                    .UserType = (source.PublicUserSetting.UserType)
                    .Address = (source.PublicUserSetting.Address)
                    .UserName = (source.PublicUserSetting.UserName)
                    .OverWritePassword = (source.PublicUserSetting.OverWritePassword)
                    .Password = (source.PublicUserSetting.Password)
                    .TargetTrackType = (source.PublicUserSetting.TargetTrackType)
                    .TrackID = (source.PublicUserSetting.TrackID)
                    .TrackName = (source.PublicUserSetting.TrackName)
                    .IconID = (source.PublicUserSetting.IconID)

                    With .TotalPrint
                        .Limit = (source.PublicUserSetting.TotalPrint.Limit)
                        .IsLimitOn = (source.PublicUserSetting.TotalPrint.IsLimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = (source.PublicUserSetting.BwPrint.IsLimitOn)
                        .IsPrint = (source.PublicUserSetting.BwPrint.IsPrint)
                        .Limit = (source.PublicUserSetting.BwPrint.Limit)
                    End With

                    With .ColorPrint
                        .IsLimitOn = (source.PublicUserSetting.ColorPrint.IsLimitOn)
                        .IsPrint = (source.PublicUserSetting.ColorPrint.IsPrint)
                        .Limit = (source.PublicUserSetting.ColorPrint.Limit)

                    End With

                    With .ColorSend
                        .IsSend = (source.PublicUserSetting.ColorSend.IsSend)

                    End With

                    ' Unlike the server setting, these function limits are copied value for value,
                    ' with no Off-string conversion and no overriding.
                    With .FunctionLimit
                        .EnablePrint = (source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .EnableScan = (source.PublicUserSetting.FunctionLimit.EnableScan)
                        .EnablePrintSend = (source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .EnableCopy = (source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .EnableFaxSend = (source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        .IsEnableBox = (source.PublicUserSetting.FunctionLimit.IsEnableBox)
                        .EnableAddressManualInput = (source.PublicUserSetting.FunctionLimit.EnableAddressManualInput)
                        .IsEnableScanToUsb = (source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb)
                        .IsEnableAuthDevice = (source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice)

                        .IsEnableMobilePrint = (source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint)
                        .IsEnableUsbRead = (source.PublicUserSetting.FunctionLimit.IsEnableUsbRead)
                        .IsEnableWebBrowser = (source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser)
                        .IsEnableFileUpload = (source.PublicUserSetting.FunctionLimit.IsEnableFileUpload)
                        .IsEnableFileDownload = (source.PublicUserSetting.FunctionLimit.IsEnableFileDownload)

                    End With

                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts one domain entry into a new V611 object with the same Index, Entry and domain
        ''' name; ConvertItem calls it once per source list element.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim destConvert As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With destConvert
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return destConvert
        End Function

#End Region
    End Class
End Namespace
