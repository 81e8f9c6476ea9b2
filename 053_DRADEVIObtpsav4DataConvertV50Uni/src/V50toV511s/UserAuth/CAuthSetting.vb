' Converts V50 user-authentication settings into V511s form, either into a new object or by
' overwriting an existing one. ConvertItem copies the common mode, the authentication mode with
' its server settings and domain list, the tracking mode and the public-user setting. It then
' recomputes several flags from the string fields ending in 2 instead of keeping the copied
' booleans. ConvertList turns one Active Directory domain entry into its V511s counterpart and is
' called once per entry while the domain list is rebuilt. IsNeedTrack only matters when the source
' track type is "UserSelect".
Option Strict On
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V50toV511s.UserAuth

    '''<summary>
    '''Provide method for CAuthSetting object convert from v50 to v511s
    '''</summary>
    '''<remarks></remarks>
    Public Class CAuthSetting

        '''<summary>
        '''Provide method to convert V50.UserAuth.CAuthSetting to v511s.UserAuth.CAuthSetting
        '''</summary>
        '''<param name="source">V50.UserAuth.CAuthSetting object</param>
        '''<param name="dest">v511s.UserAuth.CAuthSetting object</param>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V50.UserAuth.CAuthSetting, _
                                           ByRef dest As V511s.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean _
                                           ) As V511s.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' dest is ByRef. When it is Nothing, a new object is made and also written back to the
            ' caller's variable. Otherwise the existing object is overwritten in place, and any
            ' member not set below keeps its old value. source and every nested object read from
            ' it must be non-Nothing.
            If dest Is Nothing Then
                dest = New V511s.UserAuth.CAuthSetting
            End If

            With dest
                ' The nested With blocks write into dest's existing sub-objects, none of which is
                ' created here. So CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode
                ' and PublicUserSetting on dest must already be non-Nothing.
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced with a fresh one before filling, so entries
                        ' on a reused dest are dropped, not merged. An empty source list leaves it
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New V511s.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        '13.July.2010 add data into ActiveDirectoryDomainInfoList 
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each entry is converted separately by ConvertList and appended in
                            ' source order, so index i in the result matches index i in the
                            ' source.
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next
                        'End 13.July.2010

                        With .FunctionLimit
                            ' The print, scan, print-send, copy and fax-send flags copied here are
                            ' set again below from the matching string fields, so those five
                            ' copies are always replaced. The other seven flags keep the copied
                            ' values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            '---------------------------------------------------------
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Each string field decides its flag: exactly "Off" gives False
                                ' and anything else gives True. So "BlackOnly", "All" or Nothing
                                ' in EnablePrint2 all leave printing enabled.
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
                            '---------------------------------------------------------
                        End With
                    End With
                End With
                '=========================================================
                'Modify 2014/03/11 for V201 Cracow update
                With .TrackMode

                    ' TrackType is copied first and then rewritten only when it is "UserSelect";
                    ' every other value passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    '---------------------------------------------------------
                    If .TrackType = "UserSelect" Then
                        ' Example: a source "UserSelect" becomes "OnWithUserAuthentication" when
                        ' IsNeedTrack is True, and "None" when it is False. So "UserSelect" is
                        ' never carried over by this method.
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                    '---------------------------------------------------------
                End With
                ' End Modify
                '=========================================================
                With .PublicUserSetting

                    ' Public-user identity, password and tracking fields are copied without
                    ' change.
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
                        ' The IsPrint values copied here and for colour printing below are decided
                        ' again later from the print, print-send and copy strings, so these copies
                        ' are replaced.
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    With .ColorSend
                        ' ColorSend.IsSend is likewise recomputed further down from the scan and
                        ' fax-send strings.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                    With .FunctionLimit
                        ' As in the server setting, the print, scan, print-send, copy and fax-send
                        ' flags here are overwritten by the string checks that follow.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput  'Add
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice  'V40
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint   ' V402
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead    ' V402
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser    ' V402
                        ''------------------------------------------------------
                        With source.PublicUserSetting.FunctionLimit
                            ' The same rule applies as for the server setting's function limit:
                            ' only exactly "Off" disables a function.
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
                        End With

                        ' Print permission is chosen by precedence across the print, print-send
                        ' and copy strings. Any "All" enables both colour and black-and-white;
                        ' failing that, any "BlackOnly" enables black-and-white only; otherwise
                        ' both are off. Example: EnablePrint2 "BlackOnly" with EnableCopy2 "All"
                        ' gives both True, because "All" is tested first.
                        If source.PublicUserSetting.FunctionLimit.EnablePrint2 = "All" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "All" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf source.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = "BlackOnly" OrElse _
                            source.PublicUserSetting.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            ' Reached when none of the three strings is "All" or "BlackOnly", for
                            ' example when all are "Off" or Nothing.
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour send is turned off only when scan and fax send are each "Off" or
                        ' "BlackOnly". Either one in any other state keeps it on.
                        If (source.PublicUserSetting.FunctionLimit.EnableScan2 = "Off" OrElse source.PublicUserSetting.FunctionLimit.EnableScan2 = "BlackOnly") AndAlso _
                            (source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "Off" OrElse source.PublicUserSetting.FunctionLimit.EnableFaxSend2 = "BlackOnly") Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If

                    End With

                End With
                '------------------------------------------------------


            End With

            ' Returns the same object that dest now refers to.
            Return dest

        End Function

        '''<summary>
        '''Convert from V50.UserAuth.CActiveDirectoryDomainInfo to V511s.UserAuth.CActiveDirectoryDomainInfo
        '''</summary>
        '''<param name="source">V50.UserAuth.CActiveDirectoryDomainInfo object</param>
        '''<returns></returns>
        '''<remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V50.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As V511s.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Always builds a new object. Index, Entry and the domain name are copied as they are,
            ' and source must not be Nothing.
            Dim tmp As New V511s.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With tmp
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return tmp
        End Function

    End Class

End Namespace
