Option Strict Off
Option Explicit On
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.UserAuth
    ''' <summary>
    ''' V30-to-V23 front for tracking accounts. Each method forwards to the V30 conversion library.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Convert collection CTrackInfo from V30 to V23
        ''' </summary>
        ''' <param name="sourceList">List CTrackInfo's V30</param>
        ''' <returns>List CTrackInfo's V23</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection

            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so the library call may replace the caller's collection.
        ''' intStartIndex and the returned Integer pass through unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        '''  Convert item CTrackInfo from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CTrackInfo type V30</param>
        ''' <param name="dest">Item CTrackInfo type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
            ' dest is ByVal, so only the return value carries a replacement made by the library.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, dest)
        End Function


        'DataConvert
        ''' <summary>
        ''' Convert TrackSetting from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CTrackSetting type V30</param>
        ''' <param name="dest">Item CTrackSetting type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef here and in the counter methods, which lets the library hand a new
            ' instance back through the argument.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert TypeCounter from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CTypeCounter type V30</param>
        ''' <param name="dest">Item CTypeCounter type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' Tracking counters go through the library's CTrack methods, not its CUser ones, even
            ' though the parameter types are the same.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Convert SizeCounter from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CSizeCounter type V30</param>
        ''' <param name="dest">Item CSizeCounter type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
