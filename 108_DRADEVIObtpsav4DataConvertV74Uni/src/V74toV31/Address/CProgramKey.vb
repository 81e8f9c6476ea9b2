' Converts V74 program-key entries into V31 ones. The collection overload maps each source item
' through the single-item overload into a new V31 collection, keeping order and count. The
' single-item overload applies defaults, copies members by reflection, then maps the edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV31.Common

Namespace V74toV31.Address
	''' <summary>
	''' Address ProgramKey Conversion
	''' </summary>
	Public Class CProgramKey
		''' <summary>
		''' Address ProgramKey Conversion Method
		''' </summary>
		Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

			For Each disItem As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey In sourceList

				destList.Add(Convert(disItem))

			Next

			Return destList

		End Function

		''' <summary>
		''' Address ProgramKey Conversion Method
		''' </summary>
		Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey) _
		 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey

			Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
			dest.SetDefault(True)

			CTransferByReflection.Transfer(source, CObj(dest))

			' This is set after the reflection transfer, so the mapped flag replaces whatever the
			' transfer put there.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function

	End Class
End Namespace
