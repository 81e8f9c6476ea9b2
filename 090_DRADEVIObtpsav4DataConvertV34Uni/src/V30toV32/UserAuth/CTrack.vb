' Extends the partial CTrack with ConvertSizeCounter. It hands the V30 size counter and the ByRef
' V32 destination to the UnityToUnity CTrack and returns that call's result.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace V30toV32.UserAuth
Partial Public Class CTrack
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
