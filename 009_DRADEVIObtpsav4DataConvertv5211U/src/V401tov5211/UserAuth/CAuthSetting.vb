' Converts V401 user authentication settings into the V5211 model. ConvertItem copies the common,
' authentication and tracking modes and the public user profile. It then derives the newer
' three-state print, scan, copy and fax limits by combining the older on/off flags with the color
' and black-and-white permissions. ConvertList turns one Active Directory domain entry into a new
' V5211 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Namespace V401tov5211.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest in place, creating it when Nothing, and because dest is ByRef the caller's
        ''' variable receives the new object too. Every source sub-object read here must be
        ''' non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
            Dim index As Integer = 0
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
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
                    .IconID = source.PublicUserSetting.IconID
                    ' Of the color and black-and-white permissions, only color IsSend is copied as
                    ' a field. The print permissions only feed the derived limits below.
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
                        ' Print limit: enabled with color printing allowed gives All, enabled with
                        ' only black-and-white printing gives BlackOnly, and disabled gives Off.
                        ' If printing is enabled but neither print permission is set, EnablePrint2
                        ' keeps whatever value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' The scan limit looks only at color sending. For example, IsEnableScan
                        ' True with ColorSend.IsSend False yields BlackOnly, and no
                        ' black-and-white send flag is checked.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy reuses the print permissions and so has the same three outcomes.
                        ' This includes leaving EnableCopy2 unchanged when copy is enabled but
                        ' neither print permission is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax sending follows the scan rule and chooses between All and BlackOnly
                        ' from ColorSend alone.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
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
        ''' Copies one domain entry into a newly created V5211 object, carrying over its index,
        ''' entry and domain name, and leaves the source unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With tmp
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return tmp

        End Function
    End Class
End Namespace
