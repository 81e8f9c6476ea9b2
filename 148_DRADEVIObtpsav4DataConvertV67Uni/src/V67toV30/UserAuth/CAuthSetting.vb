' Converts a V67 authentication setting into the V30 form, field group by field group: common
' mode, auth mode with its server setting, track mode, and public user setting. Where the V30 side
' keeps booleans but V67 holds "Off"/"BlackOnly"/"All" style strings, the strings are applied
' after the plain copy, so they decide the final values. Two choices depend on values outside the
' setting itself: an auth type of "DeviceAndServer" takes the source's DefaultAuthType, and a
' track type of "UserSelect" is resolved by the caller's IsNeedTrack flag. ConvertList is the
' per-entry helper for the Active Directory domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V67Par = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports V30Par = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V67toV30.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest in place, or a new object when dest is Nothing, and returns it. Because dest
        ''' is ByRef, the new object is also handed back through the caller's variable. Source and
        ''' each of its nested groups are read without checks, so they must not be Nothing. The
        ''' nested groups of dest are written into directly, so they must already exist on it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V67.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As V30.Device.UserAuth.CAuthSetting, _
                                                 ByVal IsNeedTrack As Boolean) As V30.Device.UserAuth.CAuthSetting

            Dim _Index As Integer = 0
            'Create new if not exist
            If (dest Is Nothing) Then
                dest = New V30.Device.UserAuth.CAuthSetting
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
                    'Auth type
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        ' A combined device-and-server mode is narrowed to the source's default
                        ' auth type. "DeviceAndExtServer" is reduced to plain "Device". Every
                        ' other value is copied unchanged.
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new one, so entries already on a
                        ' reused dest are discarded. The source list must not be Nothing, or the
                        ' Count read fails.
                        .ActiveDirectoryDomainInfoList = New V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For _Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_Index)))
                        Next
                        ' These boolean copies are overwritten just below for print, print-send,
                        ' copy, scan and fax send. Only IsEnableBox keeps the copied value.
                        .FunctionLimit.IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .FunctionLimit.IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .FunctionLimit.IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .FunctionLimit.IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .FunctionLimit.IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .FunctionLimit.IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Any value other than exactly "Off" enables the function, so
                            ' "BlackOnly" and "All" both give True. VB string "=" treats Nothing
                            ' as "", so a Nothing value also gives True.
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

                'Track Mode
                With .TrackMode
                    ' Only "UserSelect" is rewritten: with IsNeedTrack True it becomes
                    ' "OnWithUserAuthentication", otherwise "None". Every other track type passes
                    ' through as is.
                    .TrackType = source.TrackMode.TrackType

                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack = True) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                'Public User Setting
                With .PublicUserSetting
                    ' Public user identity, password and track fields are copied one to one, with
                    ' no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'Public User / Total PrintCount
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'Public User / Count for PC-FAX / Black&White
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        ' IsPrint for black-and-white and color is copied here but replaced below
                        ' by the value derived from the print, print-send and copy strings.
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'Public User / Count for PC-FAX / Color
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'Public User / Function Limit
                    With .FunctionLimit
                        ' As with the server setting, every flag except IsEnableBox is then
                        ' overwritten from its string counterpart.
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
                            ' "All" on any of print, print-send or copy wins over "BlackOnly" on
                            ' another. For example, Print2 "BlackOnly" with Copy2 "All" sets both
                            ' IsPrint values True. Print2 "BlackOnly" with the other two "Off"
                            ' sets only black-and-white True. Anything else clears both.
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

                            ' Color send is on unless both scan and fax send are exactly "Off".
                            ' This is looser than CTrack.ConvertTrackSetting, which needs "All".
                            If .EnableScan2 <> "Off" OrElse .EnableFaxSend2 <> "Off" Then
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            End If

                        End With
                    End With
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies index, entry and domain name into a new V30 entry. A Nothing source fails on the
        ''' first read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V67Par.CActiveDirectoryDomainInfo) As V30Par.CActiveDirectoryDomainInfo

            Dim dest As New V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

    End Class

End Namespace
