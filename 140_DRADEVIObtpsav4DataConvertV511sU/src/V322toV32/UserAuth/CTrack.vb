Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322


Namespace V322toV32.UserAuth

    ''' <summary>
    ''' Usage tracking conversion from V322 to V32. Each method passes straight to the method of the
    ''' same name in DataConvertV322's CTrack and adds no checks of its own.
    ''' </summary>
    Public Class CTrack

#Region "Public method"

        ''' <summary>
        ''' Create the collection.
        ''' </summary>
        ''' <param name="sourceList">Source of the collection.</param>
        ''' <returns>Destination collection.</returns>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

            ' Builds the destination collection in the delegate. The caller gets whatever it
            ' returns, including for an empty source.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Move the collection.
        ''' </summary>
        ''' <param name="sourceList">Source of the collection.</param>
        ''' <param name="destList">Destination of the collection.</param>
        ''' <param name="intStartIndex">Start index.</param>
        ''' <returns>Next start index if necessary.</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef and is handed on as it is, so the delegate may replace the
            ' caller's collection, not only add to it. The returned index is where the next batch
            ' should start.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, so if the delegate assigns a new object to it, the caller does
            ' not see it. Read the result from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert the TrackSetting.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a replacement object made by the delegate reaches the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' Convert the TypeCounter.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' Convert the SizeCounter.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

#End Region

    End Class

End Namespace
