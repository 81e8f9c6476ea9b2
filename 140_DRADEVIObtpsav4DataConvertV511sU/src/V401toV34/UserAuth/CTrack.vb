' Converts V401 usage-tracking records to V34 by forwarding every call unchanged to the method of
' the same name in the DataConvertV401 V401toV34 CTrack class. The collection-level calls either
' build a new V34 collection or work on a caller-supplied one from a given start index. The
' item-level calls convert one track record, its track setting, and its per-type and per-size
' counter parameters.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34


Namespace V401toV34.UserAuth
	Public Class CTrack

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CTrack.CreateCollection(sourceList)

		End Function


		''' <summary>
		''' The Integer result comes straight from the delegated method. Because destList is ByRef,
		''' a variable must be passed rather than an expression for any reassignment to reach the
		''' caller.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

		End Function

		''' <summary>
		''' Unlike the other item methods in this class, dest is ByVal here, so the callee cannot
		''' rebind the caller's variable. Take the converted record from the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CTrack.ConvertItem(source, dest)

		End Function

		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CTrack.ConvertTrackSetting(source, dest)

		End Function


		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CTrack.ConvertTypeCounter(source, dest)

		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

			Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CTrack.ConvertSizeCounter(source, dest)

		End Function

	End Class
End Namespace
