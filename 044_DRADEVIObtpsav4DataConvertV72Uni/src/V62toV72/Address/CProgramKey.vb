' Converts V62 program key entries to V72, either one at a time or as a collection in source
' order. Each new entry is first given SetDefault(True), then gets a reflection copy of the
' source's properties, and then gets an EditFlag mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace V62toV72.Address
	Public Class CProgramKey


		Public Shared Function Convert(ByVal sourceList As bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection) As bt.psa.v4.DataObjectV72.Device.Address.CProgramKeyCollection
			Dim destList As bt.psa.v4.DataObjectV72.Device.Address.CProgramKeyCollection = New bt.psa.v4.DataObjectV72.Device.Address.CProgramKeyCollection

			For Each source As bt.psa.v4.DataObjectV62.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As bt.psa.v4.DataObjectV62.Device.Address.CProgramKey) As bt.psa.v4.DataObjectV72.Device.Address.CProgramKey
			Dim dest As New bt.psa.v4.DataObjectV72.Device.Address.CProgramKey
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))
			' This line runs after the reflection copy, so the mapped flag replaces whatever the
			' transfer wrote here.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class
End Namespace
