' Converts usage tracking records, and the settings and type and size counters inside them, from
' V30 to V20. Each method passes the data through the V23 model first. The V30-to-V23 stage is
' always given Nothing as its destination, so only the V23-to-V20 stage sees the caller's objects.
' No state is shared between calls.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V30toV20.UserAuth
	Public Class CTrack

#Region "Method"

		Public Shared Function CreateCollection(ByVal sourceList As V30.Device.UserAuth.CTrackInfoCollection) As V20.Device.UserAuth.CTrackInfoCollection
			Return V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' Before anything is moved into destList from intStartIndex, every source record is first
		''' converted into a complete V23 collection. The count returned comes from the V23-to-V20
		''' stage.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V30.Device.UserAuth.CTrackInfoCollection, ByRef destList As V20.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Return V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' dest is ByVal, so a replacement object created downstream reaches the caller only
		''' through the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CTrackInfo, ByVal dest As V20.Device.UserAuth.CTrackInfo) As V20.Device.UserAuth.CTrackInfo
			Return V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' Unlike ConvertItem, this is ByRef, so an instance assigned downstream also updates the
		''' caller's variable.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As V30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V20.Device.UserAuth.Parameter.CTrackSetting) As V20.Device.UserAuth.Parameter.CTrackSetting
			Return V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As V30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CTypeCounter) As V20.Device.UserAuth.Parameter.CTypeCounter
			Return V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As V30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CSizeCounter) As V20.Device.UserAuth.Parameter.CSizeCounter
			Return V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
		End Function
#End Region

	End Class

End Namespace
