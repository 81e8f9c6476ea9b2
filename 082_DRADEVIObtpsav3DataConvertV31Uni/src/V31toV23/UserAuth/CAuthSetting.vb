' Converts V3.1 authentication settings and Active Directory domain info into V2.3 form by
' chaining two existing converters, first V3.1 to V3.0 and then V3.0 to V2.3. Neither method here
' holds a field mapping of its own.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V31toV23.UserAuth

#Region "CAuthSetting"

#Region "public Methods"

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As V2.DataObjectV23.Device.UserAuth.CAuthSetting) _
                                            As V2.DataObjectV23.Device.UserAuth.CAuthSetting

            Dim ret As V2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' Passing Nothing as the target lets the first step supply the V3.0 intermediate,
            ' which is used only as input to the second step.
            Dim objTarget As V3.DataObjectV30.Device.UserAuth.CAuthSetting = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            ' The caller's dest is forwarded here, and the second step's return value becomes the
            ' result.
            ret = V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(objTarget, dest)
            Return ret
        End Function

#Region "Domain"
        Public Shared Function ConvertList(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(objV30Data)

        End Function

#End Region
    End Class

#End Region

#End Region

End Namespace
