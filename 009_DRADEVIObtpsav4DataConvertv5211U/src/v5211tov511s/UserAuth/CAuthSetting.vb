' Converts a v5211 user authentication setting into the v511s form and copies one Active Directory
' domain entry. ConvertItem fills a caller-supplied or newly created destination one group at a
' time: common mode, auth mode, track mode and the public user's settings. Most fields are copied
' unchanged, with two translations. A TrackType of "UserSelect" is replaced according to
' IsNeedTrack. The string levels EnablePrint2, EnableCopy2, EnableScan2 and EnableFaxSend2 become
' the on/off function flags and also set the colour print, black-and-white print and colour send
' flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace v5211tov511s.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV511s.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV511s.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' With dest passed ByRef, a Nothing argument is replaced by the new object in the
            ' caller's variable as well as being returned.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.CAuthSetting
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
                    ' Only "UserSelect" is remapped, and every other TrackType passes through. For
                    ' example, "UserSelect" with IsNeedTrack False ends up as "None", and with
                    ' True as "OnWithUserAuthentication".
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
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
                    .IconID = source.PublicUserSetting.IconID
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    ' The four flags for print, scan, copy and fax send are copied here, but they
                    ' take their final value from the string fields below; IsEnablePrintSend and
                    ' IsEnableScanToUsb keep the copied value.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Inside this block the leading dot refers to the source's FunctionLimit,
                        ' so every write goes through the full dest path.
                        With source.PublicUserSetting.FunctionLimit
                            ' Only the exact value "Off" disables a function; "All", "BlackOnly"
                            ' or any other value enables it. The same rule applies to copy, scan
                            ' and fax send.
                            Select Case .EnablePrint2
                                Case "Off"
                                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                                Case Else
                                    dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End Select
                            Select Case .EnableCopy2
                                Case "Off"
                                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                                Case Else
                                    dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End Select
                            Select Case .EnableScan2
                                Case "Off"
                                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                                Case Else
                                    dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End Select
                            Select Case .EnableFaxSend2
                                Case "Off"
                                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                                Case Else
                                    dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End Select

                            ' Print and copy are combined, and "All" in either one wins over
                            ' "BlackOnly". For example, EnablePrint2 "BlackOnly" with EnableCopy2
                            ' "All" allows both colour and black-and-white output. When both are
                            ' "Off", or hold values other than "All" and "BlackOnly", both output
                            ' flags become False, even though such a value left the function
                            ' enabled above.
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

                            'プブリックユーザのスキャン、ファックスの色設定を更新する
                            'スキャン（ファイル保存、Eﾒｰﾙ送信）、ファックスのうち、いずれかがONならば、色送信をONとする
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
        ''' Copies a single domain entry into a new v511s object and keeps its Index, Entry and
        ''' ActiveDirectoryDomain unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim result As New DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With result
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return result
        End Function
    End Class
End Namespace
