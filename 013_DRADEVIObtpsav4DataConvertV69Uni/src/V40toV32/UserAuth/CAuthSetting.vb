' Exposes the V40-to-V32 user authentication setting conversions under this namespace. Each call
' is passed unchanged to the class of the same name in the DataConvertV40 UnityToUnity library,
' and that library's result comes back as is. Nothing is converted here.
Namespace V40toV32.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertList(source)

        End Function
    End Class
End Namespace
