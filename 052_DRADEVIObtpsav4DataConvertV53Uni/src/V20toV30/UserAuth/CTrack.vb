' Upgrades version 2 user-tracking data to version 3: track info collections, single entries,
' track settings, and type and size counters. Every method runs the same two-step chain. First the
' version 2.3 library's V20toV23 converter lifts the source to version 2.3. Then the V23toV30
' converter in this version 5.3 library finishes the job. No state is held between calls.
Namespace V20toV30.UserAuth
    Public Class CTrack


        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Builds a whole version 2.3 collection from sourceList first. It then hands that
        ''' collection, with destList and intStartIndex, to the V23toV30 move step and returns that
        ''' step's Integer unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal. A new object that the final step
        ''' assigns would therefore not reach the caller's variable, so read the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function


        ''' <summary>
        ''' Nothing is passed as the intermediate destination, so the caller's dest is handed only
        ''' to the final V23toV30 step.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Return v4.DataConvertV53.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

        End Function

    End Class

End Namespace
