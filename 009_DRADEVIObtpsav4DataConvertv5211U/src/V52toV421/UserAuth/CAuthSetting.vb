' Copies user authentication settings and Active Directory domain entries into new or
' caller-supplied objects. ConvertItem copies the common, authentication, tracking and public-user
' settings, but rewrites a UserSelect tracking type according to IsNeedTrack. It also derives the
' public user's print, copy, scan, fax and color send flags from the string settings ending in 2,
' not from the copied booleans. ConvertList copies one domain entry into a new instance.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace V52toV421.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: a Nothing argument is replaced by a new setting that the caller sees,
        ''' otherwise dest is filled in place, and the same object is returned. Every nested part of
        ''' source is read, so source and its CommonMode, AuthMode, TrackMode, PublicUserSetting,
        ''' ColorSend and FunctionLimit must all be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV5211.Device.UserAuth.CAuthSetting

            Dim intIndex As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
            End If

            With dest
                '共通設定
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                '認証方式
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With
                '集計方式
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Only the value UserSelect is rewritten. For example, with IsNeedTrack True
                    ' it becomes OnWithUserAuthentication and with False it becomes None. Every
                    ' other tracking type is kept as copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then '集計モードをサポートしている
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                '公開ユーザー設定
                With .PublicUserSetting
                    ' Public user fields, including the password and tracking id, are copied as
                    ' they are.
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

                    ' Of the booleans copied here, only print send and scan to USB keep their
                    ' copied values. Print, copy, scan and fax are overwritten below from the
                    ' string settings.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        With source.PublicUserSetting.FunctionLimit
                            'V50PP5にて機能制限の設定値が１及び２に対応、機能制限値の内部変換用MERGEを実施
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
                            ''To JOB Limits相当：UserFunctionLimits
                            'V50pp5にてColor Limit is Colorを含む「カラー送信」項目の設定を機能制限とは独立して設計変更されることが決定
                            '旧機能制限 To JOB Limits相当と同様の扱いとする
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

                            ' Color send stays on while either scan or fax send is allowed. For
                            ' example, EnableScan2 Off with EnableFaxSend2 On gives IsEnableScan
                            ' False, IsEnableFaxSend True and IsSend True. Only when both are Off
                            ' is color send turned off.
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
        ''' Returns a new instance with Index, Entry and ActiveDirectoryDomain copied from the one
        ''' given entry. A Nothing source fails on the first read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim dest As New CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class


End Namespace
