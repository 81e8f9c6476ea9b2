' Makes the V40-to-V30 authentication-setting conversions available in this assembly's
' V40toV30.UserAuth namespace. Each member returns exactly what the same-named DataConvertV40
' method returns.
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DstParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V40toV30.UserAuth
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite its name, ConvertList takes and returns a single domain-info object, which
        ''' matches the signature it forwards to.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcParameter.CActiveDirectoryDomainInfo) As DstParameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function
    End Class
End Namespace
