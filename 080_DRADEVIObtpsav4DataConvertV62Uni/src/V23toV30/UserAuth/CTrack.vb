' Bridges track records between the V23 and V30 user-auth models by forwarding every call to the
' same-named method of v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. A whole collection
' can be built fresh or moved into an existing destination from a start index, and single
' CTrackInfo items can be converted one by one. The setting block and the per-type and per-size
' counter blocks each have their own conversion. All handling of Nothing, empty lists or index
' bounds happens in the delegated converter, and the class holds no state.
Namespace V23toV30.UserAuth
	Public Class CTrack
		''' <summary>全件を変換(リスト)</summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
			' Builds a new V30 collection from the whole source list with no destination argument.
			' Use MoveCollection instead when entries must land in a list that already exists.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
		End Function
		''' <summary>全件を変換</summary>
		''' <param name="sourceList">変換元</param>
		''' <param name="destList">変換先</param>
		''' <param name="intStartIndex"></param>
		''' <remarks></remarks>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
		ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' intStartIndex goes through without any range check here. The Integer returned is
			' whatever the delegated MoveCollection reports, and destList is forwarded as
			' received.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
		End Function
		''' <summary>項目を変換</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
		ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
			' dest is taken ByVal here, unlike most siblings, so this call can never rebind the
			' caller's variable. Read the converted item from the return value.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
		End Function
		''' <summary>部門設定を変換</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
		ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
			' Converts the track setting block alone. The delegate's object is returned unchanged.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
		End Function
		''' <summary>種類別カウンタを変換</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
		ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			' Per-type counters are converted separately from the track item, so a caller
			' converting an item and its counters makes both calls.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
		End Function
		''' <summary>サイズ別カウンタを変換</summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
		ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			' Same forwarding as ConvertTypeCounter, for the per-size counters.
			Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
		End Function
	End Class
End Namespace
