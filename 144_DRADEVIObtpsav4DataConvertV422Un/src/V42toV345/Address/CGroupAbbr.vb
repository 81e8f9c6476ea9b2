' Converts V42 group-abbreviation objects into V345 ones by passing each overload to the
' same-named class under UnityToUnity.V42toV345.Address and returning its result unchanged.
Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV345.Address

Namespace V42toV345.Address
''' <summary>
''' Data convert the addressbook common class between session and cache
''' </summary>
''' <remarks></remarks>
Public Class CGroupAbbr

#Region " Convert Reverse "

	Public Shared Function Convert(ByVal sourceList As Connect.CGroupAbbrCollection) As Mk.CGroupAbbrCollection
		Return Cvt.CGroupAbbr.Convert(sourceList)
	End Function
	''' <summary>
	''' Single-item counterpart of the collection overload above.
	''' </summary>
	Public Shared Function Convert(ByVal source As Connect.CGroupAbbr) As Mk.CGroupAbbr
		Return Cvt.CGroupAbbr.Convert(source)
	End Function

#End Region

End Class
End Namespace
