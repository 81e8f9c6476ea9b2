' Converts V63 address-book data (abbreviated entries, group entries and program keys) to the V30
' object model. Most methods take two hops, first V63toV31 and then V31toV30, and hold the V31
' result in a local variable between them. The two CAbbr.Convert overloads are the exception. They
' build V30 objects directly by setting defaults, copying members by reflection and then remapping
' EditFlag. None of the classes holds state.
#Region " imports "
#End Region 'imports

#Region " Define "


Namespace V63toV30.Address

#Region "CAbbr"
	''' <summary>
	''' Abbrクラス
	''' </summary>
	Public Class CAbbr

#Region "CreateCollection"


		''' <summary>
		''' Abbr情報のコレクションクラスの作成を行います。
		''' </summary>
		''' <param name="sourceList">Abbr情報のコレクションクラス</param>
		''' <returns>Abbr情報のコレクションクラス</returns>
		Public Shared Function CreateCollection( _
		 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection) _
		 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

			' Holds the V31 collection produced by the first hop, which then becomes the input to
			' the second hop.
			Dim objDest31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			objDest31 = V63toV31.Address.CAbbr.CreateCollection(sourceList)
			Return V31toV30.Address.CAbbr.CreateCollection(objDest31)

		End Function

		''' <summary>
		''' Abbr情報のコレクションクラスの作成を行います。
		''' </summary>
		''' <param name="sourceList">Abbr情報のコレクションクラス</param>
		''' <returns>Abbr情報のコレクションクラス</returns>
		Public Shared Function MoveCollection( _
		 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection, _
		 ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			Dim objDest31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			objDest31 = V63toV31.Address.CAbbr.CreateCollection(sourceList)

			' The first hop uses CreateCollection even here. Only the V31toV30 hop receives
			' destList and intStartIndex, and its Integer result is returned unchanged.
			Return V31toV30.Address.CAbbr.MoveCollection(objDest31, destList, intStartIndex)

		End Function

		''' <summary>
		''' Abbr情報のコレクションクラスの作成を行います。
		''' </summary>
		''' <param name="source">Abbr情報のコレクションクラス</param>
		''' <returns>Abbr情報のコレクションクラス</returns>
		Public Shared Function ConvertItem( _
		 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr, _
		 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) _
		 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

			Dim objSource50 As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr = source

			Dim objDest31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
			' A Nothing V31 destination is passed to the first hop, so the caller's dest is used
			' only by the V31toV30 hop.
			Dim objNothing31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = Nothing
			objDest31 = V63toV31.Address.CAbbr.ConvertItem(objSource50, objNothing31)
			Return V31toV30.Address.CAbbr.ConvertItem(objDest31, dest)

		End Function


#End Region 'CreateCollection

#Region "Convert"

		''' <summary>
		''' AbbrのconvertListクラスのコピー処理を行います。
		''' </summary>
		''' <param name="sourceList">変換元のListクラス</param>
		''' <returns>変換先のListクラス</returns>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

			' Builds the V30 collection directly, one item at a time, without the V31 hop that
			' CreateCollection uses. An empty source gives an empty collection.
			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Dim source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr

			For Each source In sourceList
				' Overload resolution picks the single-item Convert below, because source is typed
				' as a V63 CAbbr.
				destList.Add(Convert(source))
			Next

			Return destList

		End Function

		''' <summary>
		''' convertListのコピー処理を行います。
		''' </summary>
		''' <param name="source">変換元のItemクラス</param>
		''' <returns>変換先のItemクラス</returns>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			Dim dest30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			' Defaults are applied before the reflection copy. Members that the copy sets end up
			' with the source values, and members it leaves alone keep their defaults.
			dest30.SetDefault(True)

			CTransferByReflection.Transfer(source, CType(dest30, Object))

			' EditFlag is overwritten after the copy, so the V63 flag goes through
			' CCommon.GetEditFlag rather than keeping the value left by the reflection copy.
			dest30.EditFlag = V63toV30.Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest30
		End Function
#End Region 'Convert

	End Class
#End Region 'CAbbr

#Region "GroupAbbr"
	''' <summary>
	''' GroupAbbrクラス
	''' </summary>
	Public Class CGroupAbbr

#Region "Convert"

		''' <summary>
		''' GroupAbbrのconvertListクラスのコピー処理を行います。
		''' </summary>
		''' <param name="sourceList">変換元のListクラス</param>
		''' <returns>変換先のListクラス</returns>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

			Dim destList31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

			' Whole group lists go from V63 to V31 and then from V31 to V30.
			destList31 = V63toV31.Address.CGroupAbbr.Convert(sourceList)
			Return V31toV30.Address.CGroupAbbr.Convert(destList31)

		End Function

		''' <summary>
		''' convertListのコピー処理を行います。
		''' </summary>
		''' <param name="source">変換元のItemクラス</param>
		''' <returns>変換先のItemクラス</returns>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

			Dim dest31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr

			dest31 = V63toV31.Address.CGroupAbbr.Convert(source)
			' A single group entry takes the same two hops as the list.
			Return V31toV30.Address.CGroupAbbr.Convert(dest31)

		End Function
#End Region 'Convert

	End Class
#End Region 'CGroupAbbr

#Region "ProgramKey"
	''' <summary>
	''' ProgramKeyクラス
	''' </summary>
	Public Class CProgramKey

#Region "Convert"

		''' <summary>
		''' ProgramKeyのconvertListクラスのコピー処理を行います。
		''' </summary>
		''' <param name="sourceList">変換元のListクラス</param>
		''' <returns>変換先のListクラス</returns>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

			Dim destList31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

			destList31 = V63toV31.Address.CProgramKey.Convert(sourceList)
			' Program keys use the same two-hop list conversion as group entries.
			Return V31toV30.Address.CProgramKey.Convert(destList31)

		End Function

		''' <summary>
		''' convertListのコピー処理を行います。
		''' </summary>
		''' <param name="source">変換元のItemクラス</param>
		''' <returns>変換先のItemクラス</returns>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

			Dim dest31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey

			dest31 = V63toV31.Address.CProgramKey.Convert(source)
			' A single program key takes the same two hops as the list.
			Return V31toV30.Address.CProgramKey.Convert(dest31)

		End Function
#End Region 'Convert

	End Class
#End Region 'CProgramKey
End Namespace

#End Region
