' Converts user-track records, their collections, and their setting and counter parameters from
' V34 to V23. Every method runs the same two-stage pipeline: the V34-to-V30 converter builds an
' intermediate V30 object, which is passed straight to the matching V30-to-V23 converter, and that
' converter's result is returned. No mapping or shared state lives in this class, so any change in
' field handling belongs in those two converters.
Imports dataobjectSource = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports dataobjectDest = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports UnityV34toV30 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV30
Imports UnityV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23

Namespace V34toV23.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim destListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' The whole source collection is first turned into a V30 collection, and that
            ' collection is then converted to the V23 collection that is returned.
            destListV30 = UnityV34toV30.UserAuth.CTrack.CreateCollection(sourceList)
            destList = UnityV30toV23.UserAuth.CTrack.CreateCollection(destListV30)

            Return destList
        End Function

        ''' <summary>
        ''' Returns the integer produced by the V30-to-V23 MoveCollection, without changing it.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            Dim lngReturnValue As Integer
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The entire source list is converted to V30 before the move. intStartIndex is not
            ' applied here; it is passed unchanged to the second stage together with the ByRef
            ' destList.
            listV30 = UnityV34toV30.UserAuth.CTrack.CreateCollection(sourceList)
            lngReturnValue = UnityV30toV23.UserAuth.CTrack.MoveCollection(listV30, destList, intStartIndex)

            Return lngReturnValue
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike in the parameter converters below, so a replacement object
        ''' created inside can reach the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' Passing Nothing as the first-stage destination means the intermediate object is the
            ' one the V30 converter returns, not one supplied by a caller.
            destV30 = UnityV34toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            destV23 = UnityV30toV23.UserAuth.CTrack.ConvertItem(destV30, dest)

            Return destV23
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As dataobjectSource.Parameter.CTrackSetting, ByRef dest As dataobjectDest.Parameter.CTrackSetting) As dataobjectDest.Parameter.CTrackSetting

            Dim sourceV34 As dataobjectSource.Parameter.CTrackSetting = source
            Dim destV23 As dataobjectDest.Parameter.CTrackSetting
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' sourceV34 is only an alias of source. destV30 starts as Nothing, so the V30 setting
            ' comes from the first converter's return value.
            destV30 = UnityV34toV30.UserAuth.CTrack.ConvertTrackSetting(sourceV34, destV30)

            destV23 = UnityV30toV23.UserAuth.CTrack.ConvertTrackSetting(destV30, dest)
            Return destV23

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As dataobjectSource.Parameter.CTypeCounter, ByRef dest As dataobjectDest.Parameter.CTypeCounter) As dataobjectDest.Parameter.CTypeCounter

            Dim sourceV34 As dataobjectSource.Parameter.CTypeCounter = source
            Dim destV23 As dataobjectDest.Parameter.CTypeCounter
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' These counters go through the CTrack converters of both stages. The CUser class
            ' routes the same counter types through its own converters.
            destV30 = UnityV34toV30.UserAuth.CTrack.ConvertTypeCounter(sourceV34, destV30)

            destV23 = UnityV30toV23.UserAuth.CTrack.ConvertTypeCounter(destV30, dest)

            Return destV23

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As dataobjectSource.Parameter.CSizeCounter, ByRef dest As dataobjectDest.Parameter.CSizeCounter) As dataobjectDest.Parameter.CSizeCounter
            Dim sourceV34 As dataobjectSource.Parameter.CSizeCounter = source
            Dim destV23 As dataobjectDest.Parameter.CSizeCounter
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Same two-stage pattern as the type counter: the first stage returns the V30 size
            ' counter, and the second converts it together with the caller's dest.
            destV30 = UnityV34toV30.UserAuth.CTrack.ConvertSizeCounter(sourceV34, destV30)

            destV23 = UnityV30toV23.UserAuth.CTrack.ConvertSizeCounter(destV30, dest)

            Return destV23

        End Function

    End Class

End Namespace
