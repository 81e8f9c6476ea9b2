' Converts a V1 user-authentication setting into a newly built V2 setting object in a single pass.
' ConvertItem copies the common, authentication, server and track values across. It fills every V2
' field that has no V1 source with an empty string. Public-user function limits are read from the
' V1 authentication block but written under the V2 public-user setting.
Namespace UnityToUnity.V1toV2.UserAuth
Public Class CAuth

#Region "ConvertItem - アイテムをコンバートする"
    ''' <summary>
    ''' アイテムをコンバートする
    ''' </summary>
    ''' <param name="objV1AuthSetting">認証設定 アイテム（V1)</param>
    ''' <returns>認証設定 アイテム(V2)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal objV1AuthSetting As DRADEVIO.PSA.User.Data.Info.AuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

        ' The V1 setting is only read, and the returned object is created here.
        Dim objV2AuthSetting As New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
        With objV2AuthSetting

            With .CommonMode
                .LimitAction = objV1AuthSetting.CommonMode.LimitAction
                .NoAuthPrintOn = objV1AuthSetting.CommonMode.NoAuthPrintOn
                .NoAuthPullScanOn = objV1AuthSetting.CommonMode.NoAuthPullScanOn
            End With

            With .AuthMode
                .AuthType = objV1AuthSetting.AuthMode.AuthType
                .ListOn = objV1AuthSetting.AuthMode.ListOn
                ' The assigned-user and public-user names have no V1 counterpart and start empty.
                .AssignedAuthUser = ""
                .PublicUser = ""
                .BoxAdmin = objV1AuthSetting.AuthMode.BoxAdmin

                With .ServerSetting
                    .ServerType = objV1AuthSetting.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = objV1AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = objV1AuthSetting.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = objV1AuthSetting.AuthMode.ServerSetting.NdsTree
                    .NdsContext = objV1AuthSetting.AuthMode.ServerSetting.NdsContext
                    ' Password-based authentication has no V1 value, so it starts empty.
                    .AuthenticationWithPassword = ""

                    'FunctionLimit
                    With .FunctionLimit
                        .EnablePrint = objV1AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnablePrint
                        .EnableScan = objV1AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan
                        ' EnablePrintSend has no V1 field, both here and in the public-user limits
                        ' below.
                        .EnablePrintSend = ""
                        .EnableCopy = objV1AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = objV1AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend
                        .EnableBox = objV1AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableBox
                    End With

                End With
            End With

            'Track
            With .TrackMode
                .TrackType = objV1AuthSetting.TrackMode.TrackType
            End With

            ' Public-user identity, track and print-limit fields are all left empty, and only the
            ' function limits carry V1 data.
            With .PublicUserSetting
                .AuthNo = ""
                .UserType = ""
                .Address = ""
                .UserName = ""
                .Password = ""
                .TrackID = ""
                .TrackName = ""


                'FunctionLimit
                With .FunctionLimit
                    ' The source is the V1 AuthMode block, because V1 keeps public-user limits
                    ' there rather than in a separate public-user section.
                    .EnablePrint = objV1AuthSetting.AuthMode.PublicUserFunctionLimit.EnablePrint
                    .EnableScan = objV1AuthSetting.AuthMode.PublicUserFunctionLimit.EnableScan
                    .EnablePrintSend = ""
                    .EnableCopy = objV1AuthSetting.AuthMode.PublicUserFunctionLimit.EnableCopy
                    .EnableFaxSend = objV1AuthSetting.AuthMode.PublicUserFunctionLimit.EnableFaxSend
                    .EnableBox = objV1AuthSetting.AuthMode.PublicUserFunctionLimit.EnableBox
                End With

                'TotalPrint
                With .TotalPrint
                    .Limit = ""
                    .LimitOn = ""
                End With

                'BwPrint
                With .BwPrint
                    .LimitOn = ""
                    .Print = ""
                    .Limit = ""
                End With

                'ColorPrint
                With .ColorPrint
                    .LimitOn = ""
                    .Print = ""
                    .Limit = ""
                End With

                'ColorSend
                With .ColorSend
                    .Send = ""
                End With

            End With

        End With

        Return objV2AuthSetting

    End Function
#End Region

End Class
End Namespace
