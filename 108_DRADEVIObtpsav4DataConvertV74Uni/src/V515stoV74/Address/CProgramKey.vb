Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.Common

Namespace V515stoV74.Address
	Public Class CProgramKey
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
			Dim destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(item))
			Next
			Return destList
		End Function

		''' <summary>
		''' Follows the same order as CAbbr.Convert: defaults first so untransferred properties keep
		''' V74 defaults, then the reflection copy, then the EditFlag mapping last so it wins.
		''' There is no send-mode filtering here.
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
			Dim objDest As Object
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
			dest.SetDefault(True)

			objDest = dest
			CTransferByReflection.Transfer(source, objDest)
			dest.EditFlag = GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
