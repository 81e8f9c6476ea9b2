' Converts user-tracking data from the V23 object model to the V30 model by passing each call,
' with the same arguments, to the same-named method of
' V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack, where all the mapping logic lives. The
' class keeps no state, so its methods can be called in any order and from any caller. Whole
' collections go through CreateCollection or MoveCollection, single track records through
' ConvertItem, and the nested track setting and counter parameters through their own converters.
Imports V2 = DRADEVIO.bt.psa.v2
Imports V3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
''' <summary>
''' V23#CTrackInfoからV30#CTrackInfoへの変換
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' V23#CTrackInfoCollection→V30#CTrackInfoCollection変換処理。
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
        As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' The returned collection is exactly what the V30 converter builds; nothing is added,
        ' filtered or checked at this level.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' V23#CTrackInfoCollection→V30#CTrackInfoCollectionへのList追加・変換処理
    ''' </summary>
    ''' <returns>コレクションに追加した件数</returns>
    Public Shared Function MoveCollection( _
        ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

        ' Assigning to the function name sets the return value just as Return would, so the count
        ' of items added to destList comes straight from the V30 converter, and intStartIndex is
        ' passed on without any range check.
        MoveCollection = _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection( _
                    sourceList, _
                    destList, _
                    intStartIndex)

    End Function

    ''' <summary>
    ''' V23#CTrackInfo→V30#CTrackInfo変換処理。
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.CTrackInfo, _
        ByVal dest As V3.DataObjectV30.Device.UserAuth.CTrackInfo) As V3.DataObjectV30.Device.UserAuth.CTrackInfo

        ' Unlike the other converters in this class, dest is taken ByVal, so any object the V30
        ' method creates in its place reaches the caller only through the return value.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' V23#CTrackSetting→V30#CTrackSetting変換処理。
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        ' dest is passed on by reference, so the caller's variable is exposed to whatever the V30
        ' method does with that reference, in addition to getting the returned object.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    ''' <summary>
    ''' V23#CTypeCounter→V30#CTypeCounter変換処理。
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' Same forwarding pattern as ConvertTrackSetting; the counter object is converted entirely
        ' downstream.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    ''' <summary>
    ''' V23#CSizeCounter→V30#CSizeCounter変換処理。
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' Same forwarding pattern; a null source or dest is handled, or not, by the V30 method
        ' alone.
        Return _
            V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
