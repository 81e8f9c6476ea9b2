' Converts user-authentication settings from v5211 to v52 objects. ConvertItem copies the common
' mode, auth mode, track mode and public-user settings into a supplied or new destination. The
' only value it changes is a "UserSelect" track type, rewritten from the IsNeedTrack flag that
' CConvertDevice takes from the app option. ConvertList copies one Active Directory domain entry
' into a new object.
Namespace v5211toV52.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Every source sub-object is dereferenced without checks, so source and its CommonMode,
    ''' AuthMode, TrackMode and PublicUserSetting must all be non-Nothing. The dest sub-objects must
    ''' exist too, since their members are set through them. As with the admin converters, dest is
    ''' ByRef and is created when Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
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
                ' The value is copied first and then overwritten only for "UserSelect", so every
                ' other track type passes through unchanged. For example, a source "UserSelect"
                ' with IsNeedTrack False ends as "None", and a source "OnWithUserAuthentication"
                ' stays as it is.
                .TrackType = source.TrackMode.TrackType
                If .TrackType = "UserSelect" Then

                    'Replace "UserSelect" to 2 setting value by AppOption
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
                ' OverWritePassword and Password are copied verbatim.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                ' TargetTrackType is copied without the "UserSelect" rewrite that
                ' TrackMode.TrackType gets above.
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                ' Function-limit values are copied as they are. EnablePrint is not passed through
                ' CCommon.ConvertFunctionLimitv5211toV52forPrint here.
                With .FunctionLimit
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
    ''' Despite its name, this converts a single domain entry into a new object and does no
    ''' collection handling. A Nothing source throws on the first read.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With Dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return Dest
    End Function
End Class
End Namespace
