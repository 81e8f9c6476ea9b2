' Converts user authentication settings from V52 to V5211. ConvertItem fills a setting object,
' supplied by the caller or newly created, section by section, mostly by direct assignment. It
' rewrites two source values: a combined device-and-server authentication type and a user-selected
' tracking type. The second function turns one Active Directory domain entry into a new V5211
' entry.
Namespace V52tov5211.UserAuth

    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV5211.Device.UserAuth.CAuthSetting
            ' The target is ByRef, so a newly created object is also written back to the caller's
            ' variable. The source and every section of it read below must be non-Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
            End If
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' The combined type "DeviceAndServer" is not carried over; the source's
                    ' DefaultAuthType is written in its place. Every other type passes through
                    ' unchanged.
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
                    ' The track type is assigned first and then read back from the target, so only
                    ' an exact "UserSelect" is rewritten. Example: "UserSelect" with IsNeedTrack
                    ' True becomes "OnWithUserAuthentication", and with False becomes "None". Any
                    ' other value, such as "None", stays as it was.
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' The public user profile, its colour-send flag and its function limits are
                ' carried over unchanged, with no rewriting.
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

        Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Always returns a new entry that holds only the index, entry and domain. The source
            ' must not be Nothing.
            Dim dest As New DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class


End Namespace
