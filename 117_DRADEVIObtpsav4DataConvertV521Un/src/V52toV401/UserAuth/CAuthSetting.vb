' Copies a user authentication setting into a destination object of the same type, settling a few
' choices along the way instead of copying them verbatim. ConvertItem walks the common mode, the
' auth mode with its server settings, the track mode and the public user setting, in that order.
' It uses ConvertList to copy each Active Directory domain entry into a new list. Several booleans
' are first copied and then overwritten from companion string fields, so the strings decide the
' final values. The caller's IsNeedTrack flag settles a UserSelect track type.
Imports DRADEVIO.BulkFunctionConvert.BulkSettingConverter.Common
Imports DRADEVIO.BulkFunctionConvert.Common

Namespace V52toV401.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef and is created when it is Nothing. Every section is written into sub-objects
    ''' dest already holds, so those must exist. source and each section read here must be non-null,
    ''' including the domain info list.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV521.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV521.Device.UserAuth.CAuthSetting
        End If

        With dest
            'CommonMode----------------------------------------------------------------

            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With


            'AuthMode------------------------------------------------------------------
            With .AuthMode


                ' A combined "DeviceAndServer" type is replaced by the source's DefaultAuthType.
                ' Any other AuthType string, including an empty one, is copied as it is.
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    .AuthType = source.AuthMode.DefaultAuthType
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                .IsListOn = source.AuthMode.IsListOn

                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                '--ServerSetting--
                With .ServerSetting

                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The list is replaced rather than appended to, so entries in a reused dest
                    ' are dropped. Each source entry becomes a new object via ConvertList, in
                    ' index order.
                    .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next


                    '--FunctionLimit--
                    With .FunctionLimit
                        ' These eight flags are copied first. The five for print, scan, print
                        ' send, copy and fax send are then overwritten just below from their
                        ' string counterparts. Only box, scan to USB and manual address input keep
                        ' the copied value.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                        ' This With targets source, so dest has to be named in full for each write
                        ' inside it.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Only the exact string "Off" disables a function; any other value
                            ' enables it. A Nothing string compares equal to an empty string in
                            ' VB, so it also yields True.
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

            'TrackMode-----------------------------------------------------------------
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' The track type passes through unless it is "UserSelect", which the caller
                ' resolves. IsNeedTrack True gives "OnWithUserAuthentication", and False gives
                ' "None".
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'PublicUserSetting--------------------------------------------------------
            With .PublicUserSetting
                ' The public user identity and credential fields, including the password and its
                ' overwrite flag, are copied unchanged.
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
                '--TotalPrint--
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                '--BwPrint--
                With .BwPrint
                    ' IsPrint on BwPrint and ColorPrint is copied here but replaced further down
                    ' from the print, print send and copy strings. IsLimitOn and Limit keep their
                    ' copied values.
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                '--ColorPrint--
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                '--ColorSend--
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '--FunctionLimit--
                With .FunctionLimit
                    ' Uses the same copy-then-override as the server function limit. Five flags
                    ' are reset from the strings below, and the other three keep their copied
                    ' values.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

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
                        ' Only the public user setting derives print permissions; the server
                        ' function limit has no such step. "All" on any of print, print send or
                        ' copy wins over "BlackOnly". For example, print "BlackOnly" with copy
                        ' "All" enables both colour and black. Print "BlackOnly" with the others
                        ' "Off" gives black only. No "All" or "BlackOnly" at all disables both.
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Overrides the copied IsSend value. Colour send stays on unless scan and
                        ' fax send are each "Off" or "BlackOnly".
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            ' For example, scan "BlackOnly" with fax send "Off" lands here, while
                            ' scan "Off" with fax send "All" takes the Else branch.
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
    ''' Returns a new domain info object with Index, Entry and the domain copied, so the destination
    ''' list shares no entry objects with source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function

End Class
End Namespace
