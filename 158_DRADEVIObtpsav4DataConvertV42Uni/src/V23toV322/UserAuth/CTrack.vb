' Converts user-tracking data from the V23 model to the V322 model in two hops: the V23toV40
' converter first builds a V40 intermediate, then the V40toV322 converter turns it into the V322
' object handed back. Every conversion the class offers for collections, single track records,
' track settings and the type and size counters follows this route. The class keeps no state, so
' calls can be made in any order, and the V40 objects never leave the expression that creates
' them. This differs from the V23toV30 tracking converter, which is a single forwarding step.
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V23toV322.UserAuth
''' <summary>
''' V23#CTrackInfoからv322#CTrackInfoへの変換
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' V23#CTrackInfoCollection→V322#CTrackInfoCollection変換処理。
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
        As V4.DataObjectV322.Device.UserAuth.CTrackInfoCollection

        ' The inner call produces a full V40 collection, which the outer call converts into a new
        ' V322 collection.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection( _
                V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList))

    End Function

    ''' <summary>
    ''' V23#CTrackInfoCollection→V322#CTrackInfoCollection到List追加・変換処理
    ''' </summary>
    ''' <returns>コレクションに追加した件数</returns>
    Public Shared Function MoveCollection( _
        ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As V4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

        ' The whole source is copied into a new V40 collection before any item is moved into
        ' destList, and the returned count comes from the V40toV322 stage, starting at
        ' intStartIndex.
        MoveCollection = _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection( _
                    V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList), _
                    destList, _
                    intStartIndex)

    End Function

    ''' <summary>
    ''' V23#CTrackInfo→V322#CTrackInfo変換処理。
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.CTrackInfo, _
        ByVal dest As V4.DataObjectV322.Device.UserAuth.CTrackInfo) As V4.DataObjectV322.Device.UserAuth.CTrackInfo

        ' dest is ByVal here, so any object the second hop creates reaches the caller only through
        ' the return value; the first hop gets Nothing as its destination.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem( _
                V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(source, Nothing), _
                dest)

    End Function

    ''' <summary>
    ''' V23#CTrackSetting→V322#CTrackSetting変換処理。
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As V4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As V4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef and goes only to the V40toV322 stage; the V40 intermediate is created
        ' fresh with Nothing as its destination.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting( _
                V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
                dest)

    End Function

    ''' <summary>
    ''' V23#CTypeCounter→V322#CTypeCounter変換処理。
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As V4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

        ' Same two-hop route for the type counter.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter( _
                V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
                dest)

    End Function

    ''' <summary>
    ''' V23#CSizeCounterからV322#CSizeCounterへの変換処理。
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As V4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

        ' Same two-hop route for the size counter; null or empty input is handled, if at all, by
        ' the two called converters.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter( _
                V4.DataConvertV42.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
                dest)

    End Function

End Class
End Namespace
