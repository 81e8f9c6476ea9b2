' Converts v2 usage-track records, their collections and their track, type-counter and
' size-counter parameters into v5211 objects by nesting the v2-to-v2.3, v2.3-to-v3.0 and
' v3.0-to-v5211 converters, innermost first. Each wrapper does no conversion of its own: the value
' returned by one stage is the input of the next. Inner stages receive Nothing as their
' destination, so only the outermost call sees the caller's dest or list.
Namespace V20tov5211.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Builds a fresh v5211 collection; each stage's CreateCollection yields the collection the
        ''' next stage consumes.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Converts the whole source list to a v3.0 collection with CreateCollection first, then
        ''' lets the final stage move it into destList from intStartIndex; the starting index
        ''' therefore applies only to the final v5211 list, and the returned Integer is whatever
        ''' that stage reports.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.MoveCollection( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the sibling methods, dest is passed ByVal here, so if the final stage replaces
        ''' the object rather than filling it, only the return value carries the result back to the
        ''' caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' The same three-stage chain is used for the track, type-counter and size-counter
        ''' parameters below; only the final stage is given the caller's dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V30tov5211.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
