' Converts V5211 user authentication settings to V521: the full authentication setting object and
' single Active Directory domain entries. Values are copied across unchanged, except the track
' type. Its UserSelect value is resolved to a concrete mode by the IsNeedTrack argument.
Namespace V5211toV521.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
        Dim i As Integer = 0
        ' A Nothing dest is replaced with a new setting and passed back through the ByRef
        ' parameter, while an existing one is overwritten in place. The nested CommonMode,
        ' AuthMode, TrackMode and PublicUserSetting objects are filled, never replaced, so they
        ' must already exist on dest.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting
        End If
        With dest
            '4.1.1. CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '4.1.2. AuthMode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
            End With
            '4.1.5. Track
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' Only UserSelect is rewritten: with IsNeedTrack True it becomes
                ' OnWithUserAuthentication, otherwise None. Every other track type is copied as
                ' is, so UserSelect with IsNeedTrack False ends up as None.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With
            '4.3.Public User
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
                '4.3.2.Color Send
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '4.3.3. FUnction Limit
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
    ''' Converts a single domain entry, not a collection, into a new V521 object by copying its
    ''' index, entry and domain. Convert a list by calling it once per item.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim result As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With result
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return result
    End Function
End Class
End Namespace
