' Converts v2 track data (track entries, their collections, track settings, and type and size
' counters) to the V53 model. Every method nests the same chain: the V20toV23 converter runs
' innermost, its result feeds V23toV30, and that result feeds V30toV53, whose result is returned
' unchanged. The intermediate stages receive Nothing as their destination, so only the final stage
' touches the caller's destination object or list. The collection methods differ: CreateCollection
' builds a new V53 collection, while MoveCollection upgrades the source only to V30 and lets the
' V30toV53 stage write into destList starting at intStartIndex.
Namespace V20toV53.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' OpeClass 
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection _
            ) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Return V30toV53.UserAuth.CTrack.CreateCollection( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' OpeClass 
        ''' </summary>
        Public Shared Function MoveCollection( _
                ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer _
            ) As Integer
            ' The two earlier CreateCollection stages upgrade the source to a V30 collection. Only
            ' the last step moves items, so the returned integer is whatever
            ' V30toV53.MoveCollection reports.
            Return V30toV53.UserAuth.CTrack.MoveCollection( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, _
                 intStartIndex)
        End Function

        ''' <summary>
        ''' OpeClass 
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo _
            ) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' dest is taken ByVal here, so if the final stage replaces the object, the caller's
            ' variable stays unchanged; callers must use the return value.
            Return V30toV53.UserAuth.CTrack.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                 v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' OpeClass 
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
		        ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
		        ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
	        ) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings follow the same three-stage path, and only V30toV53 receives the
            ' caller's dest.
            Return V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' OpeClass 
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
            ) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Per-type counters use the same chain; ConvertSizeCounter below mirrors it for size
            ' counters.
            Return V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' OpeClass 
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
            ) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
