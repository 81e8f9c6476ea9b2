' Adds ConvertSizeCounter to the partial V30-to-V40 CTrack. It passes the V30 size counter and the
' ByRef V40 destination to the UnityToUnity CTrack and returns that call's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V30toV40.UserAuth
Partial Public Class CTrack
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
