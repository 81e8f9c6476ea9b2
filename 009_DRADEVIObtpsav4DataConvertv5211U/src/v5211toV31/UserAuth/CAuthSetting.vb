' Converts a V5211 authentication setting into the V31 form and copies one Active Directory domain
' entry. Most fields are copied directly, with two translations. A "UserSelect" track type is
' resolved by the caller's flag. The V5211 string-valued function limits replace the boolean
' limits and also set the V31 color print, black-and-white print and color send flags. Order
' matters, because the direct copies run first and the string-based block then overwrites several
' of them.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3
Namespace v5211toV31.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' A Nothing dest is replaced by a new object, which is written back through ByRef and
    ''' returned; otherwise the given object is filled in place.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting,
                                       IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
        'User Select
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
        End If
        With dest
            'commonmode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            'AuthMode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
            End With
            'TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' Only "UserSelect" is rewritten: V31 gets OnWithUserAuthentication when
                ' IsNeedTrack is True and None otherwise. Every other track type passes through
                ' unchanged.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            'Public User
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
                    ' This value is provisional, because the V5211 block below always overwrites
                    ' IsSend from the scan and fax strings.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                'FunctionLimit()
                With .FunctionLimit
                    ' The print, scan, copy and fax send values set here are overwritten below
                    ' from the V5211 string fields; only IsEnablePrintSend keeps the value copied
                    ' here.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend

                End With

                'V5211
                With source.PublicUserSetting.FunctionLimit
                    ' Any string other than exactly "Off" enables the function, so "All",
                    ' "BlackOnly" or an unrecognised value all give True.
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
                    ' "All" on either print or copy is checked first and wins over "BlackOnly".
                    ' For example, EnablePrint2 "BlackOnly" with EnableCopy2 "All" turns on both
                    ' color and black-and-white printing. "BlackOnly" with "Off" gives color False
                    ' and black-and-white True, and two "Off" values disable both.
                    If .EnablePrint2 = "All" OrElse .EnableCopy2 = "All" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    ' Color send stays on unless both scan and fax send are "Off".
                    If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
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
    ''' Copies a single domain entry's Index, Entry and ActiveDirectoryDomain values into a new V31
    ''' object; the source is read without a null check.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim _CActiveDirectoryDomainInfo As New DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With _CActiveDirectoryDomainInfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return _CActiveDirectoryDomainInfo
    End Function
End Class
End Namespace
