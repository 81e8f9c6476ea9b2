' Converts user-tracking data from the V50 model to the V20 model. This covers track info
' collections, single track entries, and track, type-counter and size-counter settings. Every
' method calls three converters in a fixed order, V50 to V30, V30 to V23, then V23 to V20, and
' gives the two intermediate hops Nothing as their destination. Only the final V23-to-V20 call
' sees the caller's destination, so the rules for how V20 objects are filled live in that last
' converter. No state is kept between calls.
Imports System
Imports System.Collections.Generic

Imports System.Runtime.Remoting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports dto201UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports dto224Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports dto322Parameter = DRADEVIO.bt.psa.v2.DataObjectV322.Device.UserAuth.Parameter

Namespace V50toV20.UserAuth

    ''' <summary>
    '''     CTrack
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        '''     CreateCollection
        ''' </summary>
        ''' <param name="sourceList">[IN]sourceList</param>
        ''' <returns>Converted Collection</returns>
        ''' <remarks>Convert Track Info Collection to destination Collection</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) _
                                               As v2.DataObject.Device.UserAuth.CTrackInfoCollection


            ' The inner call runs first, so the whole V50 collection becomes a V30 collection and
            ' then a V23 collection before any V20 collection is built.
            Dim convertedList23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' The V20 collection is built entirely by the V23-to-V20 converter from the
            ' intermediate V23 list.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(convertedList23)
        End Function
        ''' <summary>
        '''     MoveCollection
        ''' </summary>
        ''' <param name="sourceList">[IN]sourceList</param>
        ''' <param name="destList">[OUT]destinationList</param>
        ''' <param name="intStartIndex">[IN]intStartIndex</param>
        ''' <returns>the index which finishing transform in source list</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The whole source list is converted to V23 no matter what intStartIndex is. The start
            ' index is applied only in the final move step, so it counts positions in that
            ' converted V23 list.
            Dim convertedList23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' The index returned by the V23-to-V20 move is passed back unchanged. destList is
            ' ByRef, so a list assigned by that move is visible to the caller.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(convertedList23, destList, intStartIndex)
        End Function
        ''' <summary>
        '''     ConvertItem
        ''' </summary>
        ''' <param name="source">[IN]sourceItem</param>
        ''' <param name="dest">[OUT]destinationItem</param>
        ''' <returns>get destinationItem</returns>
        ''' <remarks>Convert Source Item to destinationItem</remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
        ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

            ' Both intermediate hops receive Nothing as their destination, and the V30 entry feeds
            ' directly into the V30-to-V23 call.
            Dim trackInfo23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            ' Unlike the other methods, dest is passed ByVal here. If the last hop creates a new
            ' object, the caller sees it only through the return value, not through its own
            ' variable.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(trackInfo23, dest)
        End Function

        ''' <summary>
        '''     ConvertTrackSetting
        ''' </summary>
        ''' <param name="source">[IN]source definition</param>
        ''' <param name="dest">[OUT]convert definition</param>
        ''' <returns>converted defination</returns>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As dto224Parameter.CTrackSetting _
        ) As dto224Parameter.CTrackSetting

            Dim paramV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting = source
            ' paramV50 is the same reference as source. The V30 track setting is produced with
            ' Nothing as its destination.
            Dim paramV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(paramV50, Nothing)
            Dim paramV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(paramV30, Nothing)

            ' dest is ByRef, so whatever the V23-to-V20 converter assigns to it is visible to the
            ' caller as well as returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(paramV23, dest)
        End Function
        ''' <summary>
        '''     convertTypeCounter
        ''' </summary>
        ''' <param name="source">[IN]source definition</param>
        ''' <param name="dest">[OUT]convert definition</param>
        ''' <returns>converted defination</returns>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As dto224Parameter.CTypeCounter _
        ) As dto224Parameter.CTypeCounter

            Dim paramV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = source
            ' This counter goes through the CTrack converters at every hop. CUser has its own
            ' counter methods with the same shape, and changing one does not affect the other.
            Dim paramV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(paramV50, Nothing)
            Dim paramV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(paramV30, Nothing)

            ' The caller's dest is used only in this final hop.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(paramV23, dest)
        End Function
        ''' <summary>
        '''     ConvertSizeCounter
        ''' </summary>
        ''' <param name="source">[IN]source definition</param>
        ''' <param name="dest">[OUT]convert definition</param>
        ''' <returns>converted defination</returns>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As dto224Parameter.CSizeCounter _
        ) As dto224Parameter.CSizeCounter

            Dim paramV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = source
            ' The size counter follows the same three-hop chain as the type counter, using the
            ' CTrack converters at each step.
            Dim paramV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(paramV50, Nothing)
            Dim paramV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(paramV30, Nothing)

            ' dest is ByRef, so a V20 counter created by the last hop is also handed back through
            ' it.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(paramV23, dest)
        End Function
    End Class
End Namespace
