' Converts V422 program key entries into V66 ones, one per source entry in the same order. Each
' entry starts from SetDefault(True), receives its values from CTransferByReflection, and then
' gets its edit flag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V422toV66.Common
Imports DataObjectV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V422toV66.Address

	Public Class CProgramKey

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection
			' An empty source gives an empty collection.
			Dim objectListV66 As New DataObjectV66.Device.Address.CProgramKeyCollection()
            For Each objectV422 As DataObjectV422.Device.Address.CProgramKey In sourceList
                objectListV66.Add(Convert(objectV422))
            Next

			Return objectListV66
		End Function

		''' <summary>
		''' オブジェクトの変換
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
        Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
            Dim dest As New DataObjectV66.Device.Address.CProgramKey()

            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' Assigned after the transfer so that the mapped flag replaces whatever the transfer
            ' copied into EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
