' Converts track-accounting data from the V53 object model down to V23 in two hops: first through
' the V53toV30 converters, then through the V30toV23 converters, so no field mapping lives here.
' Every method is shared and holds no state, and each feeds the first stage's result straight into
' the second. A change to either stage's mapping therefore shows up here unchanged, and whatever
' either stage does with Nothing or empty input is what these methods do.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The whole source list is first turned into a V30 collection, which is then converted to
        ''' V23 and returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                                               ) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                DataConvertV71.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' No direct V53-to-V23 move is called. The full source list is converted into a temporary
        ''' V30 collection, and that collection is moved into destList starting at intStartIndex.
        ''' The returned integer is the V30toV23 stage's result, passed on unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              ) As Integer
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
                DataConvertV71.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Nothing is given as the first stage's destination, so only the caller's dest reaches the
        ''' V30toV23 stage and receives the final values.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo _
                                           ) As DataObjectV23.Device.UserAuth.CTrackInfo
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                DataConvertV71.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The track setting follows the same two-hop path as ConvertItem: Nothing is the
        ''' intermediate destination, and the caller's dest goes only to the V30toV23 stage.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
                                                  ) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
            DataConvertV71.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The type and size counters below repeat that pattern and need no extra input beyond
        ''' source and dest.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                                 ) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
            DataConvertV71.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                                 , ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
            DataConvertV71.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
