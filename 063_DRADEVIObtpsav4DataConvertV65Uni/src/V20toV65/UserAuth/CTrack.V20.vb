' Converts v2 user-tracking data to v6.5: the track-info collection, single track-info items, the
' track setting, and the type and size counters. Every method nests three step converters (v2 to
' v2.3, v2.3 to v3.0, v3.0 to v6.5), and the innermost runs first. MoveCollection differs from the
' others. It builds the v3.0 collection with the two CreateCollection steps, then hands it to the
' final step's MoveCollection together with the caller's destination list and start index.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.common.Define

Namespace V20toV65.UserAuth
    ''' <summary>
    ''' All members are Shared, so no instance is needed to use them.
    ''' </summary>
    Public Class CTrack

#Region "Constructors"
        Public Sub New()
        End Sub
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' Create coppy of collection for new version
        ''' </summary>
        ''' <param name="sourceList">The list to be copied</param>
        ''' <returns>The new version list</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection

            ' No destination is involved here. The collection each step returns is the sole input
            ' to the next, and the v6.5 collection comes from the last step.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function


#End Region

#Region "Move Methods"
        ''' <summary>
        ''' Move collection to new version
        ''' </summary>
        ''' <param name="sourceList">The list want to move</param>
        ''' <param name="destList">Destination of move</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The first two stages use CreateCollection, not MoveCollection, so only the last step
            ' writes into destList. destList is ByRef, and intStartIndex and the returned Integer
            ' pass through that step unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

#End Region
#Region "CTrackInfo"
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
            ' Unlike the other converters, dest is taken ByVal here. Even if the last step assigns
            ' a new object to its parameter, the caller's variable keeps the reference it passed
            ' in.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing),
                                                            Nothing), dest)
        End Function
#End Region

#Region "CTrackSetting"
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            ' The track setting is converted separately from track info, through the same chain,
            ' with Nothing for the intermediate destinations.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing),
                                                            Nothing), dest)
        End Function
#End Region

#Region "CTypeCounter"
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters and size counters each get their own chain; this method and
            ' ConvertSizeCounter differ only in the parameter type.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing),
                                                            Nothing), dest)
        End Function
#End Region

#Region "CSizeCounter"
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            ' The caller's ByRef dest reaches only the v3.0-to-v6.5 step.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing),
                                                            Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
