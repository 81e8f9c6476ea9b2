' Converts V40 track info into V32 form, both as whole collections and as single items, along with
' the track-setting, type-counter and size-counter parameters. Most methods forward directly to
' DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack. MoveCollection has its own loop, which
' calls this class's ConvertItem for each entry and appends the results to an existing V32
' collection.
Imports CV30 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V40toV32.UserAuth
'**********************************************
'* 
'* クラス名
'*      CTrack
'* 機能
'*      利用者情報クラス
'* 備考
'*      
'* 
'**********************************************
    Public Class CTrack

        ''' <summary>
        ''' Builds and returns a new V32 collection, whereas MoveCollection fills one the caller
        ''' already has.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As CV30.Device.UserAuth.CTrackInfoCollection
            Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

		''' <summary>
		''' Declared As Integer but returns Boolean values, which VB converts to -1 when items were
		''' appended and 0 when the input was rejected.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByRef destList As CV30.Device.UserAuth.CTrackInfoCollection, Optional ByVal intStartIndex As Integer = 0) As Integer
			' Rejects null lists and a start index past the end. A start equal to Count passes the
			' check: with Count 3 and start 3, the loop runs from 3 to 2, adds nothing, and the
			' method still reports success.
			If (sourceList Is Nothing OrElse destList Is Nothing OrElse intStartIndex > sourceList.Count()) Then
				Return False
			End If
			For i = intStartIndex To sourceList.Count() - 1
				' Each entry is converted into a fresh V32 object and appended, so earlier entries
				' in destList are kept. For example, a destList of 2 items and a source of 5 with
				' start 2 ends up holding 5 items.
				destList.Add(ConvertItem(sourceList(i), New CV30.Device.UserAuth.CTrackInfo()))
			Next
			Return True
		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As CV30.Device.UserAuth.CTrackInfo) As CV30.Device.UserAuth.CTrackInfo
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertItem(source, dest)
		End Function

		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CV30.Device.UserAuth.Parameter.CTrackSetting) As CV30.Device.UserAuth.Parameter.CTrackSetting
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CV30.Device.UserAuth.Parameter.CTypeCounter) As CV30.Device.UserAuth.Parameter.CTypeCounter
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CV30.Device.UserAuth.Parameter.CSizeCounter) As CV30.Device.UserAuth.Parameter.CSizeCounter
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)
		End Function

    End Class
End Namespace
