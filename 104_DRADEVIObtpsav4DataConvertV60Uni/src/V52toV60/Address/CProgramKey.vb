' Converts V52 program-key address entries into V60 ones, either one at a time or as a whole
' collection. The collection overload passes each item through the item overload, in order.
Imports DRADEVIO.bt.psa.v4.DataConvertV60
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Service.Common

Namespace V52toV60.Address
	Public Class CProgramKey


		''' <summary>
		''' Collection用
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
			' An empty source collection yields an empty V60 collection.
			Dim destList As New CProgramKeyCollection
			Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey
			For Each sourceItem In sourceList
				destList.Add(Convert(sourceItem))
			Next
			Return destList
		End Function

		''' <summary>
		''' Item用
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey
			' dest is handed to CTransferByReflection.Transfer through this Object variable.
			' SetDefault(True) runs first, so the new object starts from its defaults. EditFlag is
			' set afterwards through the version mapping, which replaces whatever Transfer left in
			' it.
			Dim destObject As Object
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CProgramKey
			dest.SetDefault(True)

			destObject = dest
			CTransferByReflection.Transfer(source, destObject)
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class
End Namespace
