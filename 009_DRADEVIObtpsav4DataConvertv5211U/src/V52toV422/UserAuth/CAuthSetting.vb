' Converts user authentication settings from the source objects into target objects. ConvertItem
' copies the common, auth, track and public-user sections field by field, but rewrites two things.
' A UserSelect track type becomes a fixed type chosen by the IsNeedTrack flag. The public user's
' print, copy, scan and fax permissions and color send are recomputed from string-valued control
' properties rather than taken from the copied booleans. ConvertList copies one Active Directory
' domain entry into a new object.
Imports KOAX = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace V52toV422.UserAuth
    ''' <summary>
    ''' AuthSettingクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' AuthSettingを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="IsNeedTrack">アプリオプション[NoTrack設定実行時にOフNOTrackに変換する]ON/OFF trueはOFFにする</param>
        ''' <returns>dest 変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV5211.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            ' dest is ByRef. When it is Nothing, a new setting is created and handed back through
            ' the argument as well as the return value; otherwise the caller's object is
            ' overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
            End If


            With dest
                'Commonの項目
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With


                'Authの項目
                'Authしか提供してないシリーズは4.0以前のシリーズが存在するため
                'Auth以外を選択してもいいようにバリデートはいれない
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With


                With .TrackMode
                    ' The source track type is copied first, and then only UserSelect is
                    ' rewritten; every other value passes through unchanged.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        'Traceは上書きされるため動作に変化はない
                        'IsNeedTrackによってnoneかOnWithUserAuthenticationの状態を管理する
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                'パブリックユーザーの項目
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

                    ' The boolean flags are copied here, but print, scan, copy and fax send are
                    ' overwritten just below from the *2 string properties. Only IsEnablePrintSend
                    ' and IsEnableScanToUsb keep the copied value.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Inside this block the With target is the source limits, so every write
                        ' has to name dest.PublicUserSetting explicitly.
                        With source.PublicUserSetting.FunctionLimit
                            ''制御項目には二つのメソッドのプロパティが存在し、OFF/ERRORを判定する二つのプロパテが存在する
                            ''2012から処理が変わった、
                            ''v5.2では許可しないはずのユーザに対して範囲を設定し、エラーとなったデバイスも存在することから来ている
                            'OFFはFCP的には許可しない
                            'ERRORは対象外のデバイスや、本来許可しない範囲を対象とするとエラーになるデバイスが存在する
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
                            'FCP的にPushscanとFaxの許可/禁止がカラースキャンになる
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
        ''' Converts a single domain entry, not a list, by copying the index, entry and domain name
        ''' into a new object; the source is only read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As KOAX.CActiveDirectoryDomainInfo

            Dim dest As New KOAX.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

    End Class
End Namespace
