' Converts V53 user-auth track data to the V23 form in two steps and keeps no state of its own.
' Every method first calls the matching V53-to-V30 converter. It then passes that intermediate V30
' result to the V30-to-V23 converter of the same name. The first step always gets Nothing as its
' destination, so only the second step ever touches the caller's destination object or list.
Namespace V53toV23.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function
    ''' <summary>
    ''' Builds a complete intermediate V30 collection from sourceList first. The V30-to-V23
    ''' MoveCollection then places it into destList from intStartIndex. The Integer returned is
    ''' whatever that second step returns, and because destList is ByRef, that step may also replace
    ''' the caller's list.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function
    ''' <summary>
    ''' Unlike the other methods, dest is ByVal here. Even if the second step swaps in a new object,
    ''' the caller's variable is not reassigned, so the converted item must be taken from the return
    ''' value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Same two-step pattern as ConvertItem, but dest is ByRef and goes straight to the V30-to-V23
    ''' step, which may reassign it.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' Counters follow the same chain: a fresh V30 counter is made from source, then converted into
    ''' dest.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
