' Builds a new v1 AuthSetting from a v2 auth setting in a single pass, copying the common limits,
' authentication mode, server settings and tracking type. Several v1 fields have no v2 source and
' are given fixed values: both minimum-password fields are "0", counter management is on, and all
' four track counters are enabled.
Imports DRADEVIO.PSA.ABU.Data

Namespace UnityToUnity.V2toV1.UserAuth
    Public Class CAuth

#Region "Public method"
        ''' <summary>
        ''' The public-user function limits are read from PublicUserSetting.FunctionLimit, while the
        ''' server function limits come from AuthMode.ServerSetting.FunctionLimit; the two sets come
        ''' from different v2 branches.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal objV2AuthSetting As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.PSA.User.Data.Info.AuthSetting
            Dim objAuthSetting As New DRADEVIO.PSA.User.Data.Info.AuthSetting
            With objAuthSetting

                '<Common Setting>
                With .CommonMode
                    ' The three common-mode values are copied one-to-one by name.
                    .LimitAction = objV2AuthSetting.CommonMode.LimitAction
                    .NoAuthPrintOn = objV2AuthSetting.CommonMode.NoAuthPrintOn
                    .NoAuthPullScanOn = objV2AuthSetting.CommonMode.NoAuthPullScanOn
                End With
                'End of Common Setting
                '</Common Setting>

                '<Auth Setting>
                With .AuthMode
                    .AuthType = objV2AuthSetting.AuthMode.AuthType
                    With .PublicUserFunctionLimit
                        .EnablePrint = objV2AuthSetting.PublicUserSetting.FunctionLimit.EnablePrint
                        .EnableScan = objV2AuthSetting.PublicUserSetting.FunctionLimit.EnableScan
                        .EnableCopy = objV2AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = objV2AuthSetting.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .EnableBox = objV2AuthSetting.PublicUserSetting.FunctionLimit.EnableBox
                    End With
                    .MinimumPassword = "0"
                    .ListOn = objV2AuthSetting.AuthMode.ListOn
                    ' AuthNumber takes the v2 AssignedAuthUser value.
                    .AuthNumber = objV2AuthSetting.AuthMode.AssignedAuthUser
                    .CounterManage = True
                    ' String.Equals here is an ordinal, case-sensitive comparison with
                    ' Boolean.TrueString ("True"). So "True" gives "All", while "true", "False" or
                    ' any other text gives "On". If PublicUser is null, the instance call throws
                    ' NullReferenceException.
                    If objV2AuthSetting.AuthMode.PublicUser.Equals(Boolean.TrueString) Then
                        .AuthAction = "All"
                    Else
                        .AuthAction = "On"
                    End If
                    .BoxAdmin = objV2AuthSetting.AuthMode.BoxAdmin
                    With .ServerSetting
                        .ServerType = objV2AuthSetting.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = objV2AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = objV2AuthSetting.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = objV2AuthSetting.AuthMode.ServerSetting.NdsTree
                        .NdsContext = objV2AuthSetting.AuthMode.ServerSetting.NdsContext
                        With .FunctionLimit
                            .EnablePrint = objV2AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                            .EnableScan = objV2AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan
                            .EnableCopy = objV2AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                            .EnableFaxSend = objV2AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                            .EnableBox = objV2AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableBox
                        End With
                    End With
                End With
                'End of Auth Setting
                '</Auth Setting>

                '<Track Setting>
                With .TrackMode
                    ' Only the track type comes from v2; the rest of TrackMode is set to the fixed
                    ' values below.
                    .TrackType = objV2AuthSetting.TrackMode.TrackType
                    .MinimumPassword = "0"
                    With .CounterManage
                        .CopyCount = True
                        .PrintCount = True
                        .ScanCount = True
                        .FaxSendCount = True
                    End With
                End With
                'End of Track Setting
                '</Track Setting>

            End With
            ' The v2 setting is only read; the caller receives a newly created v1 object.
            Return objAuthSetting
        End Function
#End Region

    End Class
End Namespace
