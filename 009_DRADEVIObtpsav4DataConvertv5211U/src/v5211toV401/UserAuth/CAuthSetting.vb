' Converts user-authentication settings from V5211 to V401. ConvertItem copies the common,
' authentication, tracking and public-user sections, then rewrites values that V401 holds in a
' different form. A UserSelect track type becomes a fixed mode chosen by the caller's flag. The
' string-valued V5211 function limits become on/off flags plus color, black-and-white print and
' send permissions. ConvertList copies one Active Directory domain entry.
Namespace v5211toV401.UserAuth
Public Class CAuthSetting


    ''' <summary>
    ''' The boolean function limits and ColorSend are copied first and then partly overwritten from
    ''' the string fields below. If the override block were moved above the copy, the conversion
    ''' would be lost. dest follows the ByRef rule: Nothing is replaced by a new instance that the
    ''' caller also sees.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting

        Dim colorSendSetting As Integer = 0

        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting(
            )
        End If
        With (dest)
            With (.CommonMode)
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            With (.AuthMode)
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
            End With
            ' Any track type other than UserSelect is copied as it is. UserSelect becomes
            ' OnWithUserAuthentication when IsNeedTrack is True and None when it is False.
            With (.TrackMode)
                .TrackType = source.TrackMode.TrackType
                If (.TrackType = "UserSelect") Then
                    If Not (IsNeedTrack) Then
                        .TrackType = "None"
                    Else
                        .TrackType = "OnWithUserAuthentication"
                    End If
                End If
            End With
            With (.PublicUserSetting)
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

                With (.ColorSend)
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With (.FunctionLimit)
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                End With
                With source.PublicUserSetting.FunctionLimit

                    'DataObjectV5211(015.0.0)のパラメーターから標準のパラメーターへ変換

                    If (.EnablePrint2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End If
                    If (.EnableCopy2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End If
                    If (.EnableScan2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End If
                    If (.EnableFaxSend2 = "Off") Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End If

                    ' All on either print or copy takes priority over BlackOnly. For example,
                    ' EnablePrint2 = BlackOnly with EnableCopy2 = All allows both color and
                    ' black-and-white print. BlackOnly on either one, with no All, allows only
                    ' black-and-white. Any other combination denies both.
                    If (.EnablePrint2 = "All" OrElse .EnableCopy2 = "All") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf (.EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly") Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    ' Replaces the ColorSend value copied earlier. Sending stays allowed unless
                    ' both scan and fax send are Off, so Scan = Off with fax = BlackOnly still
                    ' gives True.
                    If (.EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off") Then
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If

                End With

            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Takes one domain-info object, not a list, and returns a new V401 object with the index,
    ''' entry and domain copied unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
        With (Dest)
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return Dest
    End Function


End Class
End Namespace
