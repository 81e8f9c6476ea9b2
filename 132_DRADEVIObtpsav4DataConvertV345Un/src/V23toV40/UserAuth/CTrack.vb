' Converts V2.3 track-info data to V4.0 by chaining two existing converters. Each method runs the
' matching V23toV30 conversion, then passes that V3.0 result to the same-named V30toV40 method and
' returns its result unchanged. No field mapping happens here, so mapping changes belong in one of
' those two stages. The V3.0 intermediate is built fresh on every call and never kept, so the
' class holds no state and its methods can be called in any order.
Imports System
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V23toV40.UserAuth
    Public Class CTrack
#Region "Public function"
#Region "Move collection to V4.0"
        ''' <summary>
        ''' The whole V2.3 list becomes a new V3.0 collection first, and that collection then
        ''' becomes a new V4.0 collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As V40.CTrackInfoCollection
            Return V30toV40.UserAuth.CTrack.CreateCollection(DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' Only the V3.0 collection is built here. destList and intStartIndex go unchanged to the
        ''' V4.0 mover, whose Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef destList As V40.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            Return V30toV40.UserAuth.CTrack.MoveCollection(DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region
#Region "Convert Item V2.3 to V4.0 (CTrackInfo)"
        ''' <summary>
        ''' CTrackInfo
        ''' </summary>
        ''' <param name="source">V2.3 object</param>
        ''' <param name="dest">V4.0 Object</param>
        ''' <returns>V4.0 Object</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                                                   ByVal dest As V40.CTrackInfo) As V40.CTrackInfo
            ' Passing Nothing makes the first stage allocate the V3.0 intermediate. dest reaches
            ' only the second stage, and because it is ByVal here, the caller's variable is never
            ' reassigned.
            Return V30toV40.UserAuth.CTrack.ConvertItem(DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

#End Region
#Region "Convert Item V2.3 to V4.0 (Parameters)"
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                             ByRef dest As V40.Parameter.CTrackSetting) As V40.Parameter.CTrackSetting

            ' Same two-stage chain for the track setting. dest is ByRef, so a new object the V4.0
            ' converter assigns reaches the caller only if that converter also takes dest ByRef.
            Return V30toV40.UserAuth.CTrack.ConvertTrackSetting( _
                DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                                                                source, Nothing), dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                                       ByRef dest As V40.Parameter.CTypeCounter) As V40.Parameter.CTypeCounter

            Return V30toV40.UserAuth.CTrack.ConvertTypeCounter( _
                DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                                                                                source, Nothing), dest)
        End Function
        Public Shared Function ConvertSizeCounter( _
           ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
           ByRef dest As V40.Parameter.CSizeCounter) As V40.Parameter.CSizeCounter

            Return V30toV40.UserAuth.CTrack.ConvertSizeCounter( _
                DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                                                                                source, Nothing), dest)
        End Function
#End Region
#End Region

    End Class
End Namespace
