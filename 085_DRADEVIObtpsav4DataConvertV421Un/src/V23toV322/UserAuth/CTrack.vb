' Converts track information from V23 to V322: the track info collection, single items, track
' settings and the type and size counters. Every conversion runs in two hops: the V23toV40 method
' of the same name produces a V40 object or collection, which is then passed to the matching
' V40toV322 method, whose result is returned. The V40 intermediates live only inside each call and
' the class keeps no state, so methods may be called in any order. MoveCollection reuses
' CreateCollection from the first stage rather than a move step of its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth
Namespace V23toV322.UserAuth

Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As _
        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth. _
        CTrackInfoCollection

        ' The full V40 collection is built before the V322 stage runs, so the second hop converts
        ' from the V40 form only.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth. _
            CTrackInfoCollection = V23toV40.UserAuth.CTrack.CreateCollection(sourceList)
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.CTrackInfoCollection = V40toV322.UserAuth.CTrack.CreateCollection(result)


        Return returnValue
    End Function
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef _
        destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth. _
        CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' The source is first turned into a complete V40 collection with CreateCollection. Only
        ' the second hop moves items into destList starting at intStartIndex, and its integer
        ' result is returned unchanged.
        Dim destListtmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
        UserAuth.CTrackInfoCollection = V23toV40.UserAuth.CTrack.CreateCollection _
        (sourceList)

        Dim returnValue As Integer = V40toV322.UserAuth.CTrack.MoveCollection(destListtmp, _
         destList, intStartIndex)
      
        Return returnValue
    End Function

    ''' <summary>
    ''' Unlike the other single-item methods, dest is ByVal here. If the second hop assigns a new
    ''' object to its parameter, the caller's variable keeps its old reference; the returned
    ''' CTrackInfo is the converted item.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2. _
        DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO. _
            bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As DRADEVIO. _
            bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

        ' Nothing is passed straight in as the V40 destination, so the intermediate item comes
        ' only from the first hop's return value.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth. _
            CTrackInfo = V23toV40.UserAuth.CTrack.ConvertItem(source, Nothing)
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.CTrackInfo = V40toV322.UserAuth.CTrack.ConvertItem(result, dest)
       
        Return returnValue

    End Function
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO. _
            bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4. _
            DataObjectV322.Device.UserAuth.Parameter.CTrackSetting


        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth. _
            Parameter.CTrackSetting = source
        ' As in the other ByRef methods, the V40 destination starts as Nothing and the caller's
        ' dest is used only in the V40-to-V322 call.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CTrackSetting = Nothing
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CTrackSetting = V23toV40.UserAuth.CTrack. _
            ConvertTrackSetting(sv, desttmp)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.Parameter.CTrackSetting = V40toV322.UserAuth.CTrack. _
            ConvertTrackSetting(result, dest)
     
        Return returnValue
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
        UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4. _
        DataObjectV322.Device.UserAuth.Parameter.CTypeCounter


        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth. _
         Parameter.CTypeCounter = source

        ' Type counters use the ConvertTypeCounter methods of both stages, and the V40 temporary
        ' is never seen outside this call.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CTypeCounter = Nothing

        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
           UserAuth.Parameter.CTypeCounter = V23toV40.UserAuth.CTrack. _
           ConvertTypeCounter(sv, desttmp)
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.Parameter.CTypeCounter = V40toV322.UserAuth.CTrack. _
            ConvertTypeCounter(result, dest)
     
        Return returnValue

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322. _
        Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt. _
        psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter


        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth. _
            Parameter.CSizeCounter = source

        ' Size counters follow the same two-hop sequence through the ConvertSizeCounter methods of
        ' each stage.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CSizeCounter = Nothing

        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
           UserAuth.Parameter.CSizeCounter = V23toV40.UserAuth.CTrack. _
           ConvertSizeCounter(sv, desttmp)
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.Parameter.CSizeCounter = V40toV322.UserAuth.CTrack. _
            ConvertSizeCounter(result, dest)
       
        Return returnValue

    End Function

End Class
End Namespace
