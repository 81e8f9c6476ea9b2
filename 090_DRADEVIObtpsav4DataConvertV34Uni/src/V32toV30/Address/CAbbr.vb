' Converts address abbreviation entries from V32 to V30 objects. CreateCollection, MoveCollection
' and ConvertItem go through V31 in two hops. Both Convert overloads instead map V32 straight to
' V30: they default a new object, copy members with CTransferByReflection, and remap EditFlag. The
' collection Convert calls the single-item Convert for each entry, and no state is shared between
' calls.
Namespace V32toV30.Address
	'/////////////////////////////////////////////////////////////////////////////////
	' CAbbr
	'/////////////////////////////////////////////////////////////////////////////////
	Public Class CAbbr

		'クラス生成
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

			Dim retDestList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Dim destListV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			destListV31 = v4.DataConvertV34.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

			retDestList = v4.DataConvertV34.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(destListV31)

			Return retDestList

		End Function

		'隣接間コピー
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			Dim destListV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

			destListV31 = v4.DataConvertV34.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

			Return v4.DataConvertV34.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(destListV31, destList, intStartIndex)

		End Function


		'項目変換
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			Dim destV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
			Dim retDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

			destV31 = v4.DataConvertV34.UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(source, Nothing)

			retDest = v4.DataConvertV34.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(destV31, dest)

			Return retDest

		End Function


		'項目変換（コレクション）
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Dim retDestList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
			Dim source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr

			' Entries are converted in source order. An empty list gives an empty collection, and
			' a Nothing list makes For Each throw NullReferenceException.
			For Each source In sourceList
				retDestList.Add(Convert(source))
			Next

			Return retDestList

		End Function


		'項目変換
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
			Dim tmpObj As Object
			Dim retDest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

			' Defaults are set before the transfer, so values copied from source take precedence
			' over them.
			retDest.SetDefault(True)

			tmpObj = retDest
			' tmpObj refers to the same instance as retDest, so member changes made by Transfer
			' show up in retDest. A new object assigned to tmpObj would not.
			CTransferByReflection.Transfer(source, tmpObj)

			' This runs after the transfer so the mapped flag replaces whatever value the transfer
			' left in EditFlag. Moving it earlier would let the copy overwrite it.
			retDest.EditFlag = v4.DataConvertV34.UnityToUnity.V32toV30.Common.CCommon.GetEditFlag(source.EditFlag)

			Return retDest

		End Function


	End Class
End Namespace
