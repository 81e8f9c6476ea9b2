' Converts V23 user-authentication track data to the V62 model in two hops: the V23toV30 converter
' builds V30 objects, and the V30toV62 converter turns those into V62 objects. Every method is a
' stateless shared wrapper, so nothing is kept between calls and they may be called in any order.
' Each call builds a fresh V30 intermediate with Nothing as its target, and that intermediate goes
' unused once the second hop returns.
Imports V30toV62 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV62.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' The whole V23 list is converted into an intermediate V30 collection before the V62
        ''' collection is built from it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfoCollection
            Return V30toV62.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The V23 list is converted in full before any item is moved; intStartIndex and the
        ''' integer result pass to and from V30toV62.MoveCollection unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return V30toV62.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is taken ByVal, unlike in the parameter conversions, so a new object made by
        ''' the second hop reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CTrackInfo
            Return V30toV62.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
            Return V30toV62.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            Return V30toV62.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            Return V30toV62.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
