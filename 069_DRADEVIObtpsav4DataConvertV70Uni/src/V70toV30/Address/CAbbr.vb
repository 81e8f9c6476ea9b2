' Converts V70 CAbbr address entries to the V30 format by two routes. CreateCollection,
' MoveCollection and ConvertItem pass the data through the V31 form, calling V70toV31 first and
' V31toV30 second. The two Convert overloads build V30 objects directly from V70 ones and skip the
' V31 step. The collection Convert calls the item Convert once for each entry.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V31toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV31.Address

Namespace V70toV30.Address

	''' <summary>
	''' | V70 | --> | V31 | --> | V30 |
	''' 短縮先相互変換共通クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr

		''' <summary>
		''' 短縮先コレクションのコピー
		''' </summary>
		''' <param name="sourceList">コピー元</param>
		''' <returns>コピー先</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Return V31toV30.Address.CAbbr.CreateCollection(V70toV31.Address.CAbbr.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' 短縮先コレクションコピー
		''' </summary>
		''' <param name="sourceList">コピー元短縮先コレクション</param>
		''' <param name="destList">コピー先短縮先コレクション</param>
		''' <param name="intStartIndex">コピー開始Index</param>
		''' <returns>コピー件数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection, _
														 ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
														 ByVal intStartIndex As Integer) As Integer
			' Only the final V31toV30 step writes into destList, starting at intStartIndex, and
			' the V31 collection in between is newly built.
			Return V31toV30.Address.CAbbr.MoveCollection(V70toV31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' 短縮先コピー
		''' </summary>
		''' <param name="source">コピー元短縮先</param>
		''' <param name="dest">コピー先短縮先</param>
		''' <returns>短縮先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			' The V31 intermediate is created with a Nothing destination. The caller's dest goes
			' only to V31toV30, which receives it ByRef and can replace it.
			Return V31toV30.Address.CAbbr.ConvertItem(V70toV31.Address.CAbbr.ConvertItem(source, Nothing), dest)
		End Function

        ''' <summary>
        ''' V70 → V30
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' On the direct route the result has one entry per source entry, in enumeration order,
            ' and an empty source gives an empty collection.
            Dim enumDestList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            For Each obj As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr In sourceList
                enumDestList.Add(Convert(obj))
            Next

            Return enumDestList
        End Function

        ''' <summary>
        ''' V70 → V30
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim oDest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            ' Defaults are applied before the reflective Transfer, so anything Transfer sets takes
            ' precedence over them.
            oDest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(oDest))

            ' EditFlag is set last, so the value that GetEditFlag maps from the V70 flag replaces
            ' whatever Transfer left there.
            oDest.EditFlag = UnityToUnity.V70toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return oDest
        End Function

	End Class

End Namespace
