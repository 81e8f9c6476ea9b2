' Converts V74 program keys to V421 program keys, either one item or a whole collection in source
' order. Each item is built on V421 defaults, and a reflection-based transfer then copies values
' across. The edit flag is mapped last through the V421 common helper.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV421.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Namespace V74toV421.Address
	Public Class CProgramKey

		''' <summary>
		''' Convert for delete dellException
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As CProgramKeyCollection

			Dim ret As New CProgramKeyCollection()

			For Each i As DataObjectV74.Device.Address.CProgramKey In sourceList
				ret.Add(Convert(i))
			Next

			Return ret
		End Function
		''' <summary>
		'''  Convert for delete dellException
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV421.Device.Address.CProgramKey

			Dim ret As New DataObjectV421.Device.Address.CProgramKey()
			' Defaults go in before the transfer, so any field the transfer does not fill keeps
			' its V421 default. EditFlag is assigned after the transfer, so the mapped value is
			' the one that stays.
			ret.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(ret))
			ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return ret

		End Function
	End Class
End Namespace
