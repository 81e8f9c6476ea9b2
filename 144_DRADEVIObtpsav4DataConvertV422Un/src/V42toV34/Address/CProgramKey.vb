' Converts V42 program-key objects into V34 ones; both Convert overloads hand the work to the
' same-named class under UnityToUnity.V42toV34.Address and return its result unchanged.
Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.Address

Namespace V42toV34.Address
''' <summary>
''' Data convert the addressbook common class between session and cache
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey
#Region " Convert Collection "
#End Region

#Region " Convert Class "

#End Region

#Region " Convert Reverse "
	Public Shared Function Convert(ByVal sourceList As Connect.CProgramKeyCollection) As Mk.CProgramKeyCollection
		Return Cvt.CProgramKey.Convert(sourceList)
	End Function
	''' <summary>
	''' Single-item overload, picked over the collection one when the argument's static type is a
	''' single program key.
	''' </summary>
	Public Shared Function Convert(ByVal source As Connect.CProgramKey) As Mk.CProgramKey
		Return Cvt.CProgramKey.Convert(source)
	End Function

#End Region

End Class
End Namespace
