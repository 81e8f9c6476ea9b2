' Converts V5211 user-authentication settings into V40 settings. ConvertItem copies the common,
' auth, track and public-user sections field by field. It then rewrites the values that V40
' expresses differently. A "UserSelect" track type is resolved by the caller's flag. The string
' function limits EnablePrint2, EnableCopy2, EnableScan2 and EnableFaxSend2 override the copied
' boolean permissions and derive the colour and black-and-white print flags and the colour send
' flag. ConvertList copies a single Active Directory domain entry into a new V40 object.
Namespace v5211toV40.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
                               ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, _
                               ByVal IsNeedTrack As Boolean) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting

        Dim index As Integer = 0

        ' dest is ByRef, so a destination created here also reaches the caller's variable. An
        ' existing destination is updated in place.
        If dest Is Nothing Then
            dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting()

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
            End With

            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' V40 has no "UserSelect" track type, so it is resolved here. With IsNeedTrack
                ' True it becomes "OnWithUserAuthentication"; with False it becomes "None". Every
                ' other track type passes through unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'Set Public User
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
                    ' This copied colour-send value is provisional; it is overwritten further down
                    ' from the scan and fax limits.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    ' The print, scan, copy and fax flags copied just above are overwritten by the
                    ' string-based checks below. Only IsEnablePrintSend and IsEnableScanToUsb keep
                    ' their copied values.
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    With source.PublicUserSetting.FunctionLimit
                        ' Only the exact text "Off" disables a function. Any other value, such as
                        ' "All" or "BlackOnly", enables it. The same rule applies to copy, scan
                        ' and fax below.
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

                        ' "All" on either print or copy wins. For example, print "BlackOnly" with
                        ' copy "All" gives colour and black-and-white both True. Print "BlackOnly"
                        ' with copy "Off" gives colour False and black-and-white True. A value
                        ' that is neither "All" nor "BlackOnly" on both sides leaves both flags
                        ' False, even though the function itself was enabled above.
                        If .EnablePrint2 = "All" OrElse .EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            If .EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                        End If

                        ' Colour send is turned off only when both scan and fax send are "Off". A
                        ' single enabled send path is enough to set it True.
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
    ''' Despite its name, this converts one domain entry rather than a list, always returning a new
    ''' object with its index, entry flag and domain copied.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objdv40 As New DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With objdv40
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return objdv40
    End Function

End Class
End Namespace
