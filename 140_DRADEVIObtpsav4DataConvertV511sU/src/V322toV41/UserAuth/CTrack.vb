Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Namespace V322toV41.UserAuth
    ''' <summary>
    ''' Usage tracking converter. Each method forwards to the V41 library class of the same name.
    ''' Settings and counters take dest by reference; the single track item does not.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Create CTrackInfoCollection object from source
        ''' </summary>
        ''' <param name="sourceList">Source list object</param>
        ''' <returns>CTrackInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection

            ' Returns a newly built V41 collection; MoveCollection fills one the caller passes in.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Move items from CTrackInfoCollection object to other object
        ''' </summary>
        ''' <param name="sourceList">Source list object</param>
        ''' <param name="destList">Destination list object</param>
        ''' <param name="intStartIndex">Next index</param>
        ''' <returns>Next index</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The start index is by value and is never written back. Use the returned integer to
            ' continue. destList is by reference and may be swapped for another object.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Copy data from CTrackInfo object to CTrackInfo object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo

            ' dest is by value here, unlike the setting and counter converters. A replacement made
            ' by the library is not seen by the caller, so use the returned object.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Copy data from CTrackSetting object to CTrackSetting object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

            ' dest is by reference, so the library's replacement, if any, reaches the caller.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' Copy data from CTypeCounter object to CTypeCounter object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            ' Same by-reference handling of dest as ConvertTrackSetting.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' Copy data from CSizeCounter object to CSizeCounter object
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            ' Same by-reference handling of dest as ConvertTypeCounter.
            Return DataConvertV41.UnityToUnity.V322toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function
    End Class
End Namespace
