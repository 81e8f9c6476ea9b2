' Converts V5211 authentication settings into V42 form. ConvertItem fills a supplied or new
' destination with the common, authentication and tracking modes and the public user settings. It
' rewrites the "UserSelect" track type according to a flag and derives the public user's function
' limits and colour send from string fields. ConvertList copies one Active Directory domain entry
' into a new V42 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth

Namespace v5211toV42.UserAuth
''' <summary>
''' 20撰ホ性をV42形式に書き込む
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CAuthSetting

    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting, _
                                                 ByVal IsNeedTrack As Boolean) As DataObjectV42.Device.UserAuth.CAuthSetting
        Dim i As Integer

        ' dest is ByRef, so a new object created here also reaches the caller's variable;
        ' CConvertDevice passes Nothing and uses the return value.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.CAuthSetting
        End If

        With dest
            '認証共通項目
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            '認証モード
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
            End With

            '集計モード
            With .TrackMode
                ' Any value other than "UserSelect" is copied unchanged.
                .TrackType = source.TrackMode.TrackType
                ' Example: source "UserSelect" with IsNeedTrack True becomes
                ' "OnWithUserAuthentication"; with IsNeedTrack False it becomes "None".
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack = True Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            '公開ユーザー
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

                With .FunctionLimit
                    ' Print, scan, copy and fax send are overwritten just below from the string
                    ' fields; only IsEnablePrintSend and IsEnableScanToUsb keep these copied
                    ' values.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    ' Inside this With the leading dot refers to the source, so the destination is
                    ' written through its full path.
                    With source.PublicUserSetting.FunctionLimit
                        ' Only the exact string "Off" disables; "On", any other text or Nothing
                        ' all give True.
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

                        ' Overrides the colour send value copied earlier. Example: scan "Off" and
                        ' fax "On" gives True; only both "Off" gives False.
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
    ''' Handles a single domain entry, not a list, and always returns a new object.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
End Class
End Namespace
