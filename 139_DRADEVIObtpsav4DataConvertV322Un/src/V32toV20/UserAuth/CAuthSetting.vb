' Exposes the V3.2-to-V2.0 authentication setting conversion in this namespace by forwarding both
' calls unchanged to the v3 DataConvertV32 library's CAuthSetting.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V32toV20.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef and is passed through, so an object assigned to it by the callee can reach
        ''' the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This converts Active Directory domain information and returns the library's result as
        ''' is.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CAuthSetting.ConvertList(source)
        End Function
    End Class

End Namespace
