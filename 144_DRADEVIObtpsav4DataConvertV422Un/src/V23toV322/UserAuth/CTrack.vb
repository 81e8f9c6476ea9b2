' Converts usage tracking records, their collection, and the track setting, type counter and size
' counter parameters from the V23 model to V322. Each method runs a two-stage chain: the V23toV40
' CTrack converter produces a V40 value, and the V40toV322 CTrack converter turns it into the V322
' result. CreateCollection yields the collection that the second stage returns. MoveCollection
' converts only the source to V40 and leaves all work on destList and intStartIndex to the second
' stage.
Namespace V23toV322.UserAuth
	Public Class CTrack

#Region "Create Collection"
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection

            ' The V40 collection from the inner call is never stored. It is passed straight on,
            ' and the V322 collection returned by the outer call is the result.
            Dim list As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection( _
                     DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList))

            Return list
        End Function
#End Region

#Region "Move Collection"
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
	 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The source is lifted with the first stage's CreateCollection rather than its
            ' MoveCollection, so intStartIndex plays no part in building the V40 intermediate.
            Dim outlist As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList)

            ' The Integer returned by the second stage is passed back unchanged, and its meaning
            ' is set by that stage.
            Dim iRet As Integer = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(outlist, destList, intStartIndex)

            Return iRet
        End Function
#End Region

#Region "Chenge Item"
		''' <summary>
		''' dest is ByVal here, unlike in the parameter methods below, so this call never replaces
		''' the caller's own variable. The converted item reaches the caller only through the return
		''' value.
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) _
		As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

            ' Passing Nothing as the first stage's destination lets that stage supply the V40
            ' item. dest is given only to the V40toV322 stage.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem( _
           DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

			Return rsust

		End Function
#End Region

#Region "Chenge ConvertTrackSetting"
		Public Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
			ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

            ' The track setting, type counter and size counter methods each use the same chain as
            ' ConvertItem: Nothing goes to the first stage and the ByRef dest goes to the second.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting( _
           DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

            Return rsust

        End Function
#End Region

#Region "Chenge ConvertTypeCounter"
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
			ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            ' Type counter conversion is routed through the CTrack converters on both stages. The
            ' CUser class in this namespace has its own ConvertTypeCounter for the same V23 type,
            ' and that one calls the CUser converters.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter( _
           DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)

            Return rsust

        End Function
#End Region

#Region "Chenge ConvertSizeCounter"	
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
			ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same split: this method uses the CTrack converters, and the
            ' CUser class in this namespace uses the CUser ones.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter( _
          DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

            Return rsust

        End Function
#End Region

	End Class
End Namespace
