' Converts the V50 user authentication settings into V5211 form. ConvertItem copies the common,
' auth and track mode fields and the public user profile directly. It then derives the
' string-valued limits EnablePrint2, EnableScan2, EnableCopy2 and EnableFaxSend2 from the old
' boolean enable flags combined with the colour and black-and-white print and colour send flags.
' ConvertList copies one Active Directory domain info object into a new V5211 object.
Imports Plugin11DataObject = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports Plugin2DataObject = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V50tov5211.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As Plugin2DataObject.Device.UserAuth.CAuthSetting, ByRef dest As Plugin11DataObject.Device.UserAuth.CAuthSetting) As Plugin11DataObject.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' The ByRef dest is allocated here only when Nothing, and is then visible to the
            ' caller. The nested CommonMode, AuthMode, TrackMode and PublicUserSetting objects of
            ' dest are written in place, so they must already exist.
            If dest Is Nothing Then
                dest = New Plugin11DataObject.Device.UserAuth.CAuthSetting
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
                    ' The password and its overwrite flag are copied verbatim, without
                    ' transformation.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' Print: the colour flag is checked first. For example, IsEnablePrint
                        ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True gives
                        ' "BlackOnly". If print is enabled but both print flags are False,
                        ' EnablePrint2 is not assigned and keeps whatever value dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Scan only consults ColorSend, so an enabled scan always becomes "All" or
                        ' "BlackOnly". For example, IsEnableScan True with ColorSend.IsSend False
                        ' gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the same colour-then-black-and-white print flags as print.
                        ' If both are False, EnableCopy2 is left at its previous value.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors the scan rule, using ColorSend to choose between "All"
                        ' and "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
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
        ''' A new destination object is always created, and the three fields are copied as is. The
        ''' source must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Plugin2DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Plugin11DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New Plugin11DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class
End Namespace
