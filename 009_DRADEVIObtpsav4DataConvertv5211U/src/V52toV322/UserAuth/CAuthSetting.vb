' Copies authentication settings and Active Directory domain entries into objects of the same
' type, rewriting a few values on the way. ConvertItem fills an existing or newly made destination
' section by section. It replaces the UserSelect track type, which some devices cannot use, and
' derives the public user's function limits from their string counterparts. ConvertList copies one
' domain entry into a new object.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Namespace V52toV322.UserAuth
Public Class CAuthSetting

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     Convert Data From V52 To V322 </summary>
    ''' <param name="source">[In]Data of V52</param>
    ''' <param name="dest">[Out]Data of V322</param>
    ''' <param name="IsNeedTrack">[In]Some devices cannot use the "UserSelect"</param>
    ''' <returns>V322</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting

        Dim intLoop As Integer = 0
        ' Because dest is ByRef, a setting created here is also handed back through the caller's
        ' variable. A dest already supplied is written in place, and the same reference is
        ' returned.
        If dest Is Nothing Then
            dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting()
        End If
        ' Nested sections of both source and dest are used without checks, so each must already
        ' exist.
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
                ' Only UserSelect is rewritten; every other track type passes through unchanged.
                ' Example: UserSelect with IsNeedTrack False becomes None.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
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

                ' TargetTrackType is copied as is, so the UserSelect rewrite above applies only to
                ' TrackMode.TrackType.
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With ' ColorSend

                'v2.0 add
                With .FunctionLimit
                    ' Four of these six copies (print, scan, copy, fax send) are overwritten below
                    ' from the string fields. Only IsEnablePrintSend and IsEnableScanToUsb keep
                    ' the copied value.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb


                    With source.PublicUserSetting.FunctionLimit
                        ' Any value other than Off turns the feature on, so an empty or Nothing
                        ' string gives True. For example, EnableCopy2 = On makes IsEnableCopy True
                        ' whatever the copied boolean said.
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
                        ' The ColorSend.IsSend copied at the top of this section is replaced here.
                        ' It is False only when both scan and fax send are Off, so Scan2 Off with
                        ' FaxSend2 On still gives True.
                        If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                    End With ' source FunctionLimit
                End With 'FunctionLimit
            End With 'PublicUserSetting
        End With
        Return dest
    End Function ' Public Shared Function ConvertItem(ByVal source As CAuthSetting, ByRef dest As CAuthSetting, ByVal IsNeedTrack As Boolean) As CAuthSetting

#Region "Use for v30"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     Active Directory Domain Convert </summary>
    ''' <param name="source">[In]source</param>
    ''' <returns>[Out]dest</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Copies just the three fields into a new object; source must not be Nothing.
        Dim dest As New CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With
        Return dest
    End Function
#End Region
End Class
End Namespace
