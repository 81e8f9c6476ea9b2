' Converts user-authentication settings from v5211 to v3.2. ConvertItem copies the common,
' authentication, tracking and public-user sections, but it rewrites two things. A "UserSelect"
' track type is replaced by a concrete mode chosen by the caller's flag. The public user's
' function limits and colour permissions are derived from the string fields EnablePrint2,
' EnableCopy2, EnableScan2 and EnableFaxSend2, which override the booleans copied just before.
' ConvertList turns one Active Directory domain entry into its v3.2 form.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace v5211toV32.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v3.DataObjectV32.Device.UserAuth.CAuthSetting
            Dim nIndex As Integer = 0

            ' This is the fill-or-create pattern for a ByRef parameter: an existing dest is
            ' updated in place and returned, and otherwise a new one is created and written back
            ' to the caller.
            If dest Is Nothing Then
                dest = New v3.DataObjectV32.Device.UserAuth.CAuthSetting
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
                    With .ServerSetting
                    End With
                End With
                With .TrackMode
                    ' Every track type is copied as is except "UserSelect". v3.2 gets that value
                    ' as "OnWithUserAuthentication" when IsNeedTrack is True and as "None"
                    ' otherwise.
                    .TrackType = source.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        If (IsNeedTrack = True) Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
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
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit
                        ' These boolean copies are provisional. Print, scan, copy and fax send are
                        ' overwritten below from the string fields, so only IsEnablePrintSend and
                        ' IsEnableScanToUsb keep the values copied here.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' The writes below go through dest.PublicUserSetting explicitly because
                        ' ColorPrint, BwPrint and ColorSend sit beside FunctionLimit, outside the
                        ' current With target.
                        Dim objSource As v4.DataObjectV5211.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit
                        ' Only the exact value "Off" disables a function. Any other value,
                        ' including "All", "BlackOnly" or Nothing (which VB compares as an empty
                        ' string), enables it.
                        If objSource.EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If objSource.EnableCopy2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                        End If

                        If objSource.EnableScan2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                        End If

                        If objSource.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                        Else : dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' Colour and black-and-white print permissions come from print and copy
                        ' together, and "All" is checked first. For example, print "All" with copy
                        ' "BlackOnly" allows both colours, while print "BlackOnly" with copy "Off"
                        ' gives colour False and black-and-white True. If neither field is "All"
                        ' or "BlackOnly", both are False.
                        If objSource.EnablePrint2 = "All" OrElse objSource.EnableCopy2 = "All" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ElseIf objSource.EnablePrint2 = "BlackOnly" OrElse objSource.EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        ' Colour send is denied only when scan and fax send are both "Off", and
                        ' this replaces the ColorSend.IsSend value copied above. Scan "Off" with
                        ' fax send set to any other value still gives True.
                        If objSource.EnableScan2 = "Off" AndAlso objSource.EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else : dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry by copying its index, entry and domain name into a new
        ''' v3.2 object; the source must be non-null.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
    End Class
End Namespace
