' Converts V521 user-authentication settings and Active Directory domain entries into V5211
' objects. ConvertItem copies the common-mode, auth-mode, track-mode and public-user sections into
' a supplied or new destination, and rewrites two string values on the way. ConvertList copies a
' single domain entry into a new object. CConvertDevice calls ConvertItem with Nothing as dest and
' the bulk-conversion choice as IsNeedTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Namespace V521toV5211.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the caller's variable receives the created object,
        ''' which is also returned. The nested sections such as CommonMode, AuthMode, TrackMode and
        ''' PublicUserSetting are written into as they stand and are never created here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting

            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn

                End With
                With .AuthMode


                    ' The combined "DeviceAndServer" type is replaced by the source's
                    ' DefaultAuthType. For example, AuthType "DeviceAndServer" with
                    ' DefaultAuthType "Device" becomes "Device", while any other AuthType is
                    ' copied unchanged.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser

                End With
                With .TrackMode
                    ' The source value is copied first and then rewritten only when it is
                    ' "UserSelect": it becomes "OnWithUserAuthentication" when IsNeedTrack is True
                    ' and "None" otherwise. Every other track type passes through unchanged.
                    .TrackType = source.TrackMode.TrackType

                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If

                    End If

                End With

                ' Public-user fields, including Password and OverWritePassword, are copied as is.
                ' The nested ColorSend and FunctionLimit objects are filled in place.
                With .PublicUserSetting
                    'AuthNo
                    .AuthNo = source.PublicUserSetting.AuthNo
                    'UserType
                    .UserType = source.PublicUserSetting.UserType
                    'Address
                    .Address = source.PublicUserSetting.Address
                    'UserName
                    .UserName = source.PublicUserSetting.UserName
                    'OverWritePassword
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    'Password
                    .Password = source.PublicUserSetting.Password
                    'TargetTrackType
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    'TrackId
                    .TrackID = source.PublicUserSetting.TrackID
                    'TrackName
                    .TrackName = source.PublicUserSetting.TrackName
                    'IconID
                    .IconID = source.PublicUserSetting.IconID
                    'ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'FunctionLimit
                    With .FunctionLimit
                        ' Only these six function limits are copied. Any other limit member on the
                        ' destination keeps whatever value it already had.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    End With


                End With


            End With


            Return dest
        End Function


        ''' <summary>
        ''' Converts one domain entry into a new object, copying its Index, Entry and domain name.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
            Dim clone As New CActiveDirectoryDomainInfo
            With clone
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return clone
        End Function
    End Class
End Namespace
