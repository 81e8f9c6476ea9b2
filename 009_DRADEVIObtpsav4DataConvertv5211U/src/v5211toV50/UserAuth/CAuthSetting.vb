' Converts V5211 user authentication settings and Active Directory domain entries to V50 objects.
' ConvertItem copies the common, authentication, tracking and public user groups field by field.
' The only value it changes is the track type, where UserSelect is remapped using the caller's
' IsNeedTrack flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace v5211toV50.UserAuth
Public Class CAuthSetting
#Region "Method Convert"
    ''' <summary>
    ''' dest is ByRef. Nothing yields a new setting, which also reaches the caller through its
    ''' variable; otherwise the given object is filled in place. Nested groups such as CommonMode
    ''' and TrackMode are not created here, and their fields go into the sub-objects that dest
    ''' already holds.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V5211.UserAuth.CAuthSetting, ByRef dest As DataObjectV50.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V50.UserAuth.CAuthSetting
        Dim loopCount As Integer = 0

        If dest Is Nothing Then
            dest = New V50.UserAuth.CAuthSetting
        End If

        With dest
            'Common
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
                'convert from v5211 to v50                ex:Update from v4.0 to v4.10

                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'PublicUserSetting
            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The password and its overwrite flag are copied as given.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'color send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'Funtion Limmit
                With .FunctionLimit
                    ' The six function limit flags are copied one to one, and no print limit
                    ' string mapping is applied here.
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
    ''' Converts a single domain entry, making a new V50 object on each call and copying its index,
    ''' entry and domain name.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V5211.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Dim dest As CActiveDirectoryDomainInfo = New CActiveDirectoryDomainInfo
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
