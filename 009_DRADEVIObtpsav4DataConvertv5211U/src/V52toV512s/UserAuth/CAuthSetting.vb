' Converts user-authentication settings and Active Directory domain entries into new or
' caller-supplied objects of the same v5211 types. ConvertItem copies the common, authentication,
' tracking and public-user sections in turn, but it rewrites two parts instead of copying them. A
' UserSelect track type is resolved through the IsNeedTrack flag. The public user's function
' limits and colour-send flag are first copied as Booleans, then recomputed from the string-valued
' fields. ConvertList creates one new domain-info object from a single source.
Namespace V52toV512s.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef, so a Nothing argument is replaced by a new setting, and both the caller's
        ''' variable and the return value refer to it. source and each of its sections must not be
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                         ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
            Dim m As Integer = 0

            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting()
            With dest

                'CommonMode -------------------------------------------------------------------------
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                'AuthMode ---------------------------------------------------------------------------
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With
                'TrackMode---------------------------------------------------------------------------
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType

                    ' Any value other than UserSelect passes through as copied. UserSelect becomes
                    ' OnWithUserAuthentication when IsNeedTrack is True and None when it is False,
                    ' so the result never keeps UserSelect.
                    If .TrackType = "UserSelect" Then

                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If

                End With
                'PublicUserSetting------------------------------------------------------------------
                With .PublicUserSetting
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
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' These Boolean copies are provisional. Print, copy, scan and fax send are
                    ' overwritten below from the string fields, so only print-send and scan-to-USB
                    ' keep the copied value.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' The With target switches to the source here, so results are written
                        ' through the full dest path. Any string other than exactly Off turns a
                        ' function on. That includes Nothing, which compares equal to an empty
                        ' string.
                        With source.PublicUserSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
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

                            ' Colour send is also overwritten, and it is off only when both scan
                            ' and fax send are Off. For example, EnableScan2 = Off with
                            ' EnableFaxSend2 = On gives True.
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
        ''' Handles a single domain entry, not a collection. It returns a new object holding the
        ''' source's index, entry and domain, and it fails if source is Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class
End Namespace
