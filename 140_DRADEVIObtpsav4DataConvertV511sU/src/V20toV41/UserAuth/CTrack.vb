' Converts V20 user-authentication track data (track info items, their collections, track
' settings, and type and size counters) into V41 objects. It does this by handing every call to
' the same-named method of
' DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack. The class holds no
' state and all its methods are Shared, so they can be called in any order. Each method returns
' the callee's result unchanged, and ByRef destinations are passed straight through to the callee.
Namespace V20toV41.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection( _
       ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
        As V4.DataObjectV41.Device.UserAuth.CTrackInfoCollection

            ' The V41 converter turns the whole source collection into V41 in one call; this
            ' wrapper adds no checks of its own for a Nothing or empty list.
            Dim ret As V4.DataObjectV41.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.CreateCollection(sourceList)
            Return ret

        End Function


        Public Shared Function MoveCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As V4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' The integer result comes from the V41 MoveCollection, as does any change to
            ' destList; intStartIndex is forwarded as given.
            Dim ret As Integer = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return ret

        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
        ByVal dest As V4.DataObjectV41.Device.UserAuth.CTrackInfo) As V4.DataObjectV41.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, so the callee can change that object's members but cannot hand
            ' the caller a different object through it; the returned object is the one to use.
            Dim ret As V4.DataObjectV41.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertItem(source, dest)
            Return ret

        End Function

        Public Shared Function ConvertTrackSetting( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As V4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) _
        As V4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

            ' Track settings and the two counter types below follow the same pattern, with dest
            ' passed ByRef and the V41 result returned as is.
            Dim ret As V4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            Return ret

        End Function

        Public Shared Function ConvertTypeCounter( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As V4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) _
        As V4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            Dim ret As V4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            Return ret

        End Function

        Public Shared Function ConvertSizeCounter( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As V4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) _
        As V4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            Dim ret As V4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            Return ret

        End Function

    End Class
End Namespace
