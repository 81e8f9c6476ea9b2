' Converts user authentication settings and Active Directory domain entries into new or
' caller-supplied objects. ConvertItem copies the common, authentication, tracking and public-user
' sections, and then rewrites two kinds of values. A UserSelect track type is resolved by the
' IsNeedTrack argument. The public user's function limits and colour-send flag are derived from
' switch fields compared with Off, after the Boolean copies have been made. ConvertList copies one
' domain entry into a new object.
Namespace V52toV511s.UserAuth
    Public Class CAuthSetting


        ''' <summary>
        ''' dest is ByRef: Nothing is replaced by a new object that the caller also receives. An
        ''' existing object is overwritten section by section and then returned. source, and each of
        ''' its sections read here, must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
            Dim nCount As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
            End If
            With dest
                '//コモンモードパラメータ 
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '//認証モードパラメータ 
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With
                '//トラックモードパラメータ 
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only UserSelect is rewritten. With IsNeedTrack True it becomes
                    ' OnWithUserAuthentication, and with False it becomes None. Any other track
                    ' type is kept as copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                '//Public User Setting 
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
                    '//Public User の　Color Send 
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' The four Boolean copies for print, scan, copy and fax send are replaced just
                    ' below; only IsEnablePrintSend and IsEnableScanToUsb keep the copied values.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With
                    ' This With block targets the source, so the destination is named in full.
                    ' Each switch gives False only when it equals Off and True for any other
                    ' value. The order matters: moving these lines above the Boolean copies would
                    ' let the copies win.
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
                        ' Colour send is turned off only when both scan and fax send are Off. For
                        ' example, scan Off with fax send On still gives IsSend True. This result
                        ' overrides the IsSend value copied earlier.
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
        ''' Copies the index, entry and domain fields of a single domain entry into a new object;
        ''' source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

    End Class
End Namespace
