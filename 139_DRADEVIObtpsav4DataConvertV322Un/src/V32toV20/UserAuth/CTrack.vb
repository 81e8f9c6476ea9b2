' Exposes the V3.2-to-V2.0 track conversion in this namespace: collections, single track items,
' track settings and the type and size counters. Every method forwards unchanged to the v3
' DataConvertV32 library's CTrack, so the conversion rules live there.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V32toV20.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' This builds a new V2.0 track collection from sourceList through the library.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and intStartIndex is passed as given. The returned count is exactly
        ''' the library method's result.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other methods here, dest is ByVal, so an item the callee creates reaches the
        ''' caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' dest is ByRef and is passed straight through, so an object assigned to it by the callee
        ''' can reach the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' This converts one type counter, with dest passed by reference.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function
        ''' <summary>
        ''' This converts one size counter, with dest passed by reference.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
