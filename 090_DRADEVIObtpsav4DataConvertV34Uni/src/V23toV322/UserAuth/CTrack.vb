Namespace V23toV322.UserAuth
  ''' <summary>
  ''' Track unity.
  ''' </summary>
  Public Class CTrack

    ''' <summary>
    ''' Create track userlist
    ''' </summary>
    ''' <param name="sourceList">list will be copy to</param>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
      ' The V40 collection is built first and then converted whole, and this method keeps no
      ' reference to it.
      Return V40toV322.UserAuth.CTrack.CreateCollection(V23toV40.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' Move list data to TrackInfoList.(V23toV322)
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
      ' The source is first turned into a new V40 collection, and only the V322 stage writes into
      ' destList from intStartIndex; its Integer result is returned unchanged.
      Return V40toV322.UserAuth.CTrack.MoveCollection(V23toV40.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function
    ''' <summary>
    ''' Function convert data from Object_V23 to Object_V322.
    ''' </summary>
    ''' <param name="source">data object be convert.</param>
    ''' <param name="dest">data object will be set value.</param>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo
      ' dest is ByVal here, unlike most other members, so if the second stage replaces the object
      ' the caller sees it only through the return value.
      Return V40toV322.UserAuth.CTrack.ConvertItem(V23toV40.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' Function convert data from Object_V23 to Object_V322.
    ''' </summary>
    ''' <returns>return new object data.</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
      ' Track settings and the type and size counters use the same order, V23 to V40 with no
      ' destination and then V40 to V322 into dest.
      Return V40toV322.UserAuth.CTrack.ConvertTrackSetting(V23toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' Convert object to DataObjectV322.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
      Return V40toV322.UserAuth.CTrack.ConvertTypeCounter(V23toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    '''  Convert object to DataObjectV322.CSizeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
      Return V40toV322.UserAuth.CTrack.ConvertSizeCounter(V23toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
  End Class
End Namespace
