Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV345.UserAuth

Namespace V42toV345.UserAuth

''' <summary>
''' track class convert.
''' </summary>
''' <remarks></remarks>
Public Class CTrack

#Region " Convert Collection "

	''' <summary>
	''' Create destination collection from source collection
	''' </summary>
	''' <param name="sourceList">source collection</param>
	''' <returns>destination collection</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection( _
		ByVal sourceList As Connect.CTrackInfoCollection _
		) As Mk.CTrackInfoCollection
		' Returns the collection the library builds. Nothing is copied or checked here.
		Return Cvt.CTrack.CreateCollection(sourceList)
	End Function

	''' <summary>
	''' Move collection from source collection to destination collection.
	''' </summary>
	''' <param name="sourceList">source collection</param>
	''' <param name="destList">destination collection</param>
	''' <param name="intStartIndex">start index</param>
	''' <returns>process count</returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection( _
			ByVal sourceList As Connect.CTrackInfoCollection _
			, ByRef destList As Mk.CTrackInfoCollection _
			, ByVal intStartIndex As Integer _
		) As Integer
		' destList is ByRef, so a collection the library assigns to it replaces the caller's
		' variable. The start index and the returned count pass through unchanged.
		Return Cvt.CTrack.MoveCollection(sourceList, destList, intStartIndex)
	End Function

#End Region

#Region " Convert Class "

	''' <summary>
	''' create destination class from source class
	''' </summary>
	''' <param name="source">source class</param>
	''' <returns>destination class</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem( _
		ByVal source As Connect.CTrackInfo _
		, ByVal dest As Mk.CTrackInfo _
		) As Mk.CTrackInfo
		' Here dest is ByVal, unlike the other converters. Anything the library assigns replaces
		' only this method's copy, so callers must use the return value.
		Return Cvt.CTrack.ConvertItem(source, dest)
	End Function

	''' <summary>
	''' convert CTrackSetting class from v42 to v345
	''' </summary>
	''' <param name="source">source class</param>
	''' <returns>destination class</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertTrackSetting( _
		ByVal source As Connect.Parameter.CTrackSetting _
		, ByRef dest As Mk.Parameter.CTrackSetting _
	) As Mk.Parameter.CTrackSetting
		' dest is ByRef, so an object the library assigns to it reaches the caller's variable.
		Return Cvt.CTrack.ConvertTrackSetting(source, dest)
	End Function

	''' <summary>
	''' convert CTypeCounter class from v42 to v345
	''' </summary>
	''' <param name="source">source class</param>
	''' <returns>destination class</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertTypeCounter( _
		ByVal source As Connect.Parameter.CTypeCounter _
		, ByRef dest As Mk.Parameter.CTypeCounter _
	) As Mk.Parameter.CTypeCounter
		' The counter conversions here call the CTrack converter, not the CUser one, even though
		' the counter types are the same.
		Return Cvt.CTrack.ConvertTypeCounter(source, dest)
	End Function

	''' <summary>
	''' convert CSizeCounter class from v42 to v345
	''' </summary>
	''' <param name="source">source class</param>
	''' <returns>destination class</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertSizeCounter( _
		ByVal source As Connect.Parameter.CSizeCounter _
		, ByRef dest As Mk.Parameter.CSizeCounter _
	) As Mk.Parameter.CSizeCounter
		Return Cvt.CTrack.ConvertSizeCounter(source, dest)
	End Function

#End Region

End Class

End Namespace
