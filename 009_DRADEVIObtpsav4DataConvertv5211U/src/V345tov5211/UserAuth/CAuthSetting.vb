' Converts user authentication settings from the V345 model to the V5211 model. ConvertItem copies
' the common, authentication, tracking and public-user sections field by field. It then derives
' the V5211 string-valued print, scan, copy and fax-send limits from the V345 boolean function
' flags and colour flags. ConvertList copies a single Active Directory domain entry into a new
' object.
Namespace V345tov5211.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills the given dest, or creates one when it is Nothing, and because dest is ByRef the
        ''' caller's variable sees the new object. Source and each sub-section read from it must be
        ''' non-null, or a NullReferenceException is raised.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting) As DataObjectV5211.Device.UserAuth.CAuthSetting

            Dim ii As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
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
                End With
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
                    ' ColorSend.IsSend is copied directly, while in this method the source
                    ' ColorPrint and BwPrint flags are read only to derive the limit strings
                    ' below.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        ' Each derived limit is "Off" when its function flag is off; otherwise
                        ' colour permission gives "All" and the black-and-white fallback gives
                        ' "BlackOnly". For example, print enabled with ColorPrint.IsPrint false
                        ' and BwPrint.IsPrint true yields "BlackOnly", and with both false it
                        ' yields "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Scan has no black-and-white flag to consult, so an enabled scan without
                        ' colour send becomes "BlackOnly" rather than "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy is gated on the print colour flags, not the send flags, so it
                        ' follows the same three-way choice as print.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send mirrors scan and is keyed on ColorSend.IsSend, so an enabled
                        ' fax without colour send yields "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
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
        ''' Converts one domain entry rather than a list, returning a new object with the source's
        ''' index, entry and domain name copied; a null source fails on the first read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
         As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim Dest As New DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With Dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return Dest

        End Function
    End Class

End Namespace
