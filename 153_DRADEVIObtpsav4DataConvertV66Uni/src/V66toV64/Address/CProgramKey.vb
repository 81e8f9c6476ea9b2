' Converts V66 CProgramKey entries to V64, one at a time or as a collection that keeps every entry
' in source order. Each entry starts from SetDefault values, and then
' CTransferByReflection.Transfer copies the source's properties into it. EditFlag is set last from
' CCommon.GetEditFlag, so the mapped flag replaces whatever the transfer put there.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common

Namespace V66toV64.Address
	Public Class CProgramKey
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CProgramKeyCollection
			Dim copiedList As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CProgramKeyCollection()

			For Each soruceItem As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey In sourceList
				copiedList.Add(Convert(soruceItem))
			Next

			Return copiedList
		End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CProgramKey
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CProgramKey

            obj.SetDefault(True)

            'copy to dest from source
            CTransferByReflection.Transfer(source, obj)

            'convert when its properties are copied
            obj.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return obj
        End Function
    End Class

End Namespace
