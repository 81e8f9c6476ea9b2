' Converts V51 authentication settings and Active Directory domain info to V20. Each object passes
' through the V51-to-V30, V30-to-V23 and V23-to-V20 converters in turn.
Namespace v51toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Unlike the weekly timer converters, dest is not created here when it is Nothing; it
        ''' reaches the last stage exactly as passed.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' IsNeedTrack is given only to this first stage, and the later stages receive just the
            ' intermediate objects.
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CAuthSetting.ConvertItem(source, objV30, IsNeedTrack)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(objV30, objV23)


            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(objV23, dest)
        End Function

        ''' <summary>
        ''' The inner call converts the V51 domain info to V30 first, then the outer call converts
        ''' it to V23, and the next statement converts it to V20.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CAuthSetting.ConvertList(source))

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(objV23)

        End Function

    End Class
End Namespace
