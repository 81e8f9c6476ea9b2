Imports V23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV23.UserAuth
	''' <summary>
	''' Forwards tracking data from V30 to V23 to the V30 CTrack converter: track info, track
	''' settings, and type and size counters. No value is mapped here.
	''' </summary>
	Public Class CTrack

#Region "Create Object"

		''' <summary>
		''' Create the TrackInfoCollection V23 From TrackInfoCollection V30
		''' </summary>
		''' <param name="sourceList">The TrackInfoCollection to be converted</param>
		''' <returns>TrackInfoCollection V23</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function CreateCollection( _
				ByVal sourceList As V30Device.UserAuth.CTrackInfoCollection _
		) As V23Device.UserAuth.CTrackInfoCollection
			' Returns the V23 collection built by the V30 converter.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
		End Function

		''' <summary>
		''' Convert TrackInfoCollection from DataObjectV30 to V23 object:TrackInfoCollection
		''' </summary>
		''' <param name="sourceList">The TrackInfoCollection list to be converted: DataObjectV30</param>
		''' <param name="destList">The TrackInfoCollection to store the converted: DataObjectV23</param>
		''' <param name="intStartIndex">The location to start convert in destList.</param>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function MoveCollection( _
				ByVal sourceList As V30Device.UserAuth.CTrackInfoCollection, _
				ByRef destList As V23Device.UserAuth.CTrackInfoCollection, _
				ByVal intStartIndex As Integer _
		) As Integer
			' intStartIndex is the position in destList where converted entries begin. It is
			' passed on unchanged.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
		End Function

#End Region


#Region "CopyObject"

		''' <summary>
		''' Convert TrackInfo from V30 to V23.
		''' </summary>
		''' <param name="source">The source TrackInfo object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination TrackInfo V23</param>
		''' <returns>The Resulting TrackInfo object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertItem( _
				ByVal source As V30Device.UserAuth.CTrackInfo, _
				ByVal dest As V23Device.UserAuth.CTrackInfo _
		) As V23Device.UserAuth.CTrackInfo
			' dest is ByVal here, unlike in the parameter converters below, so the caller's
			' variable is never replaced. Rely on the return value.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert TrackSetting from V30 to V23.
		''' </summary>
		''' <param name="source">The source TrackSetting object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination TrackSetting V23</param>
		''' <returns>The Resulting TrackSetting object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertTrackSetting( _
				ByVal source As V30Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V23Device.UserAuth.Parameter.CTrackSetting _
		) As V23Device.UserAuth.Parameter.CTrackSetting
			' dest is ByRef, so a track setting created by the V30 converter can reach the caller.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
		End Function

		''' <summary>
		''' Convert TypeCounter from V30 to V23.
		''' </summary>
		''' <param name="source">The source TypeCounter object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination TypeCounter V23</param>
		''' <returns>The Resulting TypeCounter object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertTypeCounter( _
				ByVal source As V30Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V23Device.UserAuth.Parameter.CTypeCounter _
		) As V23Device.UserAuth.Parameter.CTypeCounter
			' This forwards to the V30 CTrack converter. CUser.ConvertTypeCounter, which takes the
			' same types, forwards to the V30 CUser converter instead, so the two paths can
			' differ.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
		End Function

		''' <summary>
		''' Convert SizeCounter from V30 to V23.
		''' </summary>
		''' <param name="source">The source SizeCounter object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination SizeCounter V23</param>
		''' <returns>The Resulting SizeCounter object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertSizeCounter( _
				ByVal source As V30Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V23Device.UserAuth.Parameter.CSizeCounter _
		) As V23Device.UserAuth.Parameter.CSizeCounter
			' Like the type counter, this goes through the V30 CTrack converter, not the CUser one
			' with the same signature.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
		End Function

#End Region

	End Class
End Namespace
