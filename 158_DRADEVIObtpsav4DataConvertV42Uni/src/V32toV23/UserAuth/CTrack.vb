' Converts V32 track information, track collections, and their setting and counter parameters to
' V23. Each method passes its input through the V32-to-V30 converter and then the V30-to-V23
' converter in one nested call. The V30 objects exist only between the two calls. Item-level first
' steps always get Nothing as their destination, so they build new V30 objects; only the second
' step touches the caller's dest.
Imports v32Device = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports v23Auth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V32toV23.UserAuth
	Public Class CTrack
		Public Shared Function CreateCollection(ByVal sourceList As v32Device.CTrackInfoCollection) As v23Auth.CTrackInfoCollection
            Return UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                    UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v32Device.CTrackInfoCollection, ByRef destList As v23Auth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first step uses CreateCollection, not a move, so the whole source list is
            ' converted to V30 whatever intStartIndex is. The start index and the returned Integer
            ' come only from the V30-to-V23 MoveCollection.
            Return UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
                    UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

		''' <summary>
		''' Unlike the parameter converters below, dest is taken ByVal here. If the inner call puts
		''' a new object in dest, the caller's variable does not see it, so use the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v32Device.CTrackInfo, ByVal dest As v23Auth.CTrackInfo) As v23Auth.CTrackInfo
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                    UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v32Device.Parameter.CTrackSetting, ByRef dest As v23Auth.Parameter.CTrackSetting) As v23Auth.Parameter.CTrackSetting
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                    UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v32Device.Parameter.CTypeCounter, ByRef dest As v23Auth.Parameter.CTypeCounter) As v23Auth.Parameter.CTypeCounter
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                    UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v32Device.Parameter.CSizeCounter, ByRef dest As v23Auth.Parameter.CSizeCounter) As v23Auth.Parameter.CSizeCounter
            Return UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                    UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

	End Class
End Namespace
