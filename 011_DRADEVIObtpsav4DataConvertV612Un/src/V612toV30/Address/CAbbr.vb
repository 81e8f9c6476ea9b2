' Converts individual short-dial destination entries, as the type's own comments name them, from
' the V612 model to the V30 model along two paths. Collection creation, collection moving and
' single-item ConvertItem go through the V31 model: V612 to V31, then V31 to V30. The two Convert
' overloads instead copy V612 objects straight into new V30 objects by reflection and then remap
' the edit flag. The list overload of Convert calls the single-item overload once per entry.
Namespace V612toV30.Address

	''' <summary>短縮先宛先（個別）</summary>
	Public Class CAbbr

		''' <summary>
		''' 短縮先宛先リスト（個別）を生成する
		''' </summary>
		''' <param name="sourceList">変換元短縮先宛先リスト（個別）</param>
		''' <returns>変換先短縮先宛先リスト（個別）</returns>
		Public Shared Function CreateCollection( _
			 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection _
		 ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

			'変換先
			Dim destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			' First stage: builds a V31 collection from the V612 one.
			destList = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Address.CAbbr.CreateCollection(sourceList)
			' Second stage: converts the V31 collection to the V30 collection that is returned.
			Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(destList)
		End Function

		''' <summary>
		''' 短縮先宛先リスト（個別）を移し変える
		''' </summary>
		''' <param name="sourceList">変換元短縮先宛先リスト（個別）</param>
		''' <param name="destList">変換先短縮先宛先リスト（個別）</param>
		''' <param name="intStartIndex">変換元宛先設定の開始インデックス</param>
		''' <returns>変換元宛先設定の現在のインデックス</returns>
		Public Shared Function MoveCollection( _
			 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, _
			 ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
			 ByVal intStartIndex As Integer _
		 ) As Integer

			'変換先
			Dim nSourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			' The whole source list is converted to V31 on each call, independent of
			' intStartIndex.
			nSourceList = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Address.CAbbr.CreateCollection(sourceList)
			' The V31-to-V30 mover applies the start index and fills the caller's ByRef destList.
			' Its returned index is passed back as is.
			Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(nSourceList, destList, intStartIndex)
		End Function

		''' <summary>
		''' 短縮先宛先（個別）を設定する
		''' </summary>
		''' <param name="source">変換元短縮先宛先（個別）</param>
		''' <param name="dest">変換先短縮先宛先（個別）インスタンス</param>
		''' <returns>取得した短縮先宛先（個別）</returns>
		Public Shared Function ConvertItem( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr, _
			ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
		 ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

			Dim nSource As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr = source		   '変換元
			Dim nDestItem As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr					  '変換先
			' Starts as Nothing, so the V612-to-V31 converter is not given an existing V31 object
			' to fill.
			Dim nDestTmp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = Nothing		  '中間クラス

			nDestItem = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV31.Address.CAbbr.ConvertItem(nSource, nDestTmp)
			' Only this second stage receives the caller's ByRef dest, so any object it assigns
			' there is also seen by the caller.
			Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(nDestItem, dest)
		End Function

		''' <summary>
		''' 短縮先宛先リスト（個別）を取得する
		''' </summary>
		''' <param name="sourceList">変換元短縮先宛先リスト（個別）</param>
		''' <returns>取得した短縮先宛先リスト（個別）</returns>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

			' Produces one V30 entry per source entry, in source order, so an empty source gives
			' an empty list. A source of Nothing makes For Each throw a NullReferenceException.
			For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr In sourceList
				destList.Add(CAbbr.Convert(sourceItem))
			Next

			Return destList

		End Function

		''' <summary>
		''' 短縮先宛先（個別）を取得する
		''' </summary>
		''' <param name="source">変換元短縮先宛先（個別）</param>
		''' <returns>取得した短縮先宛先（個別）</returns>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

			Dim o As Object
			Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			' Defaults are applied before the reflection copy, so any property that Transfer does
			' not overwrite keeps its defaulted value.
			dest.SetDefault(True)
			o = dest
			' Transfer receives the new instance through an Object variable, and dest still points
			' at that instance afterwards.
			CTransferByReflection.Transfer(source, o)
			' EditFlag is set after the reflection copy, so the value mapped by GetEditFlag
			' replaces whatever Transfer wrote to that property.
			dest.EditFlag = bt.psa.v4.DataConvertV612.UnityToUnity.v612toV30.Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class
End Namespace
