Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

' 20141208 Modify -->
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
' 20141208 Modify <--

Namespace V20toV30.UserAuth
''' <summary>
''' Class Convertion V20 to V30
''' </summary>
''' <remarks>
''' <para>Create 2013/03/13</para>
''' </remarks>
Public Class CTrack
    ''' <summary>
    ''' Create a collection from V20 to V30
    ''' </summary>
    ''' <param name="sourceList">ref CTrackInfoCollection</param>
    ''' <returns>CTrackInfoCollection</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/13</para>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        ' Two hops, V20 to V23 and then V23 to V30. The collection is rebuilt in each hop, so the
        ' caller gets a collection made by the V23-to-V30 layer.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

        '--> Convert V23 a V30
        Return V23toV30.UserAuth.CTrack.CreateCollection(iSource)

    End Function

    ''' <summary>
    ''' MoveCollection - Move a collection V20 to V30
    ''' </summary>
    ''' <param name="sourceList">CTrackInfoCollection</param>
    ''' <param name="destList">ref CTrackInfoCollection</param>
    ''' <param name="intStartIndex">ref Integer</param>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/13</para>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        ' The move first builds a full V23 collection with CreateCollection, so every V20 item is
        ' converted before anything is moved. destList and intStartIndex go unchanged to the
        ' V23-to-V30 MoveCollection, and its Integer result is returned as is.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

        '--> Return MoveCollection V23 a V30
        Return V23toV30.UserAuth.CTrack.MoveCollection(iSource, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CTrackInfo - object source</param>
    ''' <param name="dest">ref CTrackInfo - Object to fill</param>
    ''' <returns>CTrackInfo</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/13</para>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, while the sibling methods take it ByRef. If the V30 step replaces
        ' dest with a new object, the caller does not see it; only the returned CTrackInfo carries
        ' the result. Nothing is passed as the V23 destination.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

        '--> Convert V23 a V30
        Return V23toV30.UserAuth.CTrack.ConvertItem(iSource, dest)

    End Function

    ''' <summary>
    ''' Convert a item from V20 to V30
    ''' </summary>
    ''' <param name="source">ref CTrackSetting</param>
    ''' <returns>CTrackSetting</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/13</para>
    ''' </remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        ' Two hops, V20 to V23 and then V23 to V30. Nothing is passed as the intermediate
        ' destination, so only the returned V23 setting reaches the second step, and the caller's
        ' dest goes ByRef into that step.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

        '--> Convert V23 a V30
        Return V23toV30.UserAuth.CTrack.ConvertTrackSetting(iSource, dest)

    End Function

    ''' <summary>
    ''' Convert a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CTypeCounter</param>
    ''' <param name="dest">ref CTypeCounter</param>
    ''' <returns>CTypeCounter</returns>
    ''' <remarks>
    ''' <para>Created 2013/06/08</para>
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter goes through the same two hops. Keep the V23 conversion first, because
        ' the V30 converter only accepts the V23 counter type.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        '--> Convert V23 a V30
        Return V23toV30.UserAuth.CTrack.ConvertTypeCounter(iSource, dest)

    End Function

    ''' <summary>
    ''' Convert a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CSizeCounter</param>
    ''' <param name="dest">ref CSizeCounter</param>
    ''' <returns>CSizeCounter</returns>
    ''' <remarks>
    ''' <para>Created 2013/06/08</para>
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' The V23 counter is the only link between the hops. It is the object returned by the V23
        ' layer, since no destination of its own is supplied.
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Nothing is passed as the V23 destination; the caller's dest is touched only by the
        ' V23-to-V30 call below.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        '--> Convert V23 a V30
        Return V23toV30.UserAuth.CTrack.ConvertSizeCounter(iSource, dest)
    End Function

End Class
End Namespace
