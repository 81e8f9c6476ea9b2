' Converts v5211 user-authentication settings into V41 ones. ConvertItem copies the common,
' authentication, tracking and public-user sections into a destination, and creates that
' destination when given Nothing. It then rewrites values instead of copying them: a UserSelect
' track type is resolved by the caller's flag, and the public user's function limits and colour
' permissions are derived from the string settings EnablePrint2, EnableCopy2, EnableScan2 and
' EnableFaxSend2. ConvertList copies the three fields of a single Active Directory domain entry
' into a new V41 object.
Namespace v5211toV41.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DataObjectV41.Device.UserAuth.CAuthSetting

            Dim index As Integer

            ' dest is ByRef, so when it is Nothing it is replaced by a new setting that the
            ' caller's variable also receives. CConvertDevice passes Nothing and uses the returned
            ' object.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.CAuthSetting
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
                    ' Only the UserSelect value is rewritten; any other track type is copied
                    ' unchanged. For example, UserSelect with IsNeedTrack True becomes
                    ' OnWithUserAuthentication, and with IsNeedTrack False becomes None.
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

                    ' This copied IsSend is later replaced by the value derived from the scan and
                    ' FAX strings.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With


                    With .FunctionLimit
                        ' These boolean copies are provisional. Print, scan, copy and FAX are
                        ' overwritten just below from the string settings, so only
                        ' IsEnablePrintSend and IsEnableScanToUsb keep the values copied here.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        'V3.0、v3.0.1からV4向け対応
                        With source.PublicUserSetting.FunctionLimit
                            'プリント
                            If .EnablePrint2 = "Off" Then
                                ' Only the exact string Off disables a function; any other value,
                                ' such as All or BlackOnly, enables it. The same rule applies to
                                ' copy, scan and FAX below.
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            'コピー
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            'スキャン
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If
                            'FAX
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            '白黒カラー
                            'カラー部数
                            If .EnablePrint2 = "All" OrElse .EnableCopy2 = "All" Then
                                ' Print and copy are combined. All in either one enables both
                                ' colour and black-and-white; otherwise BlackOnly in either
                                ' enables black-and-white only; anything else disables both. For
                                ' example, EnablePrint2 BlackOnly with EnableCopy2 Off gives
                                ' ColorPrint False and BwPrint True, while IsEnablePrint stays
                                ' True and IsEnableCopy becomes False.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            'カラー送信
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                ' Colour sending is turned off only when both scan and FAX are
                                ' Off. A single enabled sending path, for example EnableScan2 Off
                                ' with EnableFaxSend2 All, leaves IsSend True.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With

                End With
            End With

            ' The returned object is the same reference the caller's dest now holds, whether it
            ' was passed in or created above.
            Return dest

        End Function

        ''' <summary>
        ''' Copies one domain entry's index, entry and domain name into a new V41 object. The source
        ''' must not be Nothing, since its fields are read directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim retActive As New DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With retActive
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return retActive

        End Function

    End Class

End Namespace
