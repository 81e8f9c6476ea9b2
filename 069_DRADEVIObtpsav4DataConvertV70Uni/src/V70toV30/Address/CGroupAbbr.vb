' Converts V70 group address entries to the V30 format, either one at a time or as a collection.
' Both overloads pass the value through V70toV31 and then V31toV30 and return the object the
' second stage builds, so all field mapping lives in those two stages.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V31toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV31.Address

Namespace V70toV30.Address

	''' <summary>
	''' グループ短縮先相互変換共通クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CGroupAbbr

		''' <summary>
		''' グループ短縮先コレクション コピー
		''' </summary>
		''' <param name="sourceList">コピー元グループ短縮先コレクション</param>
		''' <returns>コピー先グループ短縮先コレクション</returns>
		''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection

			' The V31 collection returned by the first stage is the only input to the second. No
			' destination is supplied, so the returned collection is whatever V31toV30 builds.
			Return V31toV30.Address.CGroupAbbr.Convert(V70toV31.Address.CGroupAbbr.Convert(sourceList))

		End Function

		''' <summary>
		''' グループ短縮先コピー
		''' </summary>
		''' <param name="source">コピー元グループ短縮先</param>
		''' <returns>コピー先グループ短縮先</returns>
		''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

			Return V31toV30.Address.CGroupAbbr.Convert(V70toV31.Address.CGroupAbbr.Convert(source))

		End Function

	End Class

End Namespace
