' Converts usage-tracking data from the 3.2 model to 2.0: collections, single entries, track
' settings, and type and size counters. Every method forwards its input to the 3.2→3.0 converter
' and feeds that result to 3.0→2.3. It then hands the output to the matching 2.3→2.0 converter, so
' all conversion rules sit in those converters and this class keeps no state.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V32toV20.UserAuth
	Public Class CTrack

		Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)))

		End Function

        ''' <summary>
        ''' The whole source list is first turned into a 2.3 collection; only the last step moves
        ''' entries into destList from intStartIndex, and its integer result is passed back
        ''' unchanged.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer) As Integer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so if the final converter assigns a new object to it the caller's
        ''' variable is not updated, and the result must be taken from the return value.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' The intermediate steps receive Nothing as their destination; only the last step gets the
		''' caller's dest, which ByRef lets it replace.
		''' </summary>
		Shared Function ConvertTrackSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tempSource, dest)
		End Function

		''' <summary>
		''' A Nothing source is passed straight into the 3.2→3.0 converter, so how it is handled
		''' depends on that converter.
		''' </summary>
		Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tempSource, dest)
		End Function

		''' <summary>
		''' Size counters use the same chain, with the caller's dest reaching only the 2.3→2.0 step.
		''' </summary>
		Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tempSource, dest)
		End Function

	End Class
End Namespace
