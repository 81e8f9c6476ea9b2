Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common

Namespace V421toV66.Address
	''' <summary>
	''' Converts program keys from the 4.2.1 data model to the 6.6 model by a reflection copy onto a
	''' defaulted object.
	''' </summary>
	Public Class CProgramKey
		''' <summary>
		''' Convert list of software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="sourceList"></param>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection
			Dim getList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection

			For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey In sourceList
				getList.Add(Convert(item))
			Next
			Return getList
		End Function

		''' <summary>
		''' Convert software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="source"></param>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
			Dim getItem As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey
			'Set the default value for all parameters when creating new
			getItem.SetDefault(True)
			Dim objGetItem As Object

			objGetItem = getItem

			CTransferByReflection.Transfer(source, objGetItem)

			' Set after the reflection copy so the mapped edit flag is the one that remains.
			getItem.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common.CCommon.GetEditFlag(source.EditFlag)

			Return getItem
		End Function

	End Class
End Namespace
