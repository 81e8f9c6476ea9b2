' Converts group-abbreviation and program-key data from the V51 object model to the V30 model by
' chaining two existing conversions: V51 to V31 first, then V31 to V30. Each class has a
' collection overload and a single-item overload, and all four run through the same two steps, so
' the V31 types serve only as an intermediate form. A change to either step's converter therefore
' changes every result produced here.
Imports System.Text
Namespace v51toV30.Address
	Public Class CGroupAbbr
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
			' The empty V31 collection made here is replaced at once by the result of the first
			' step, so only that result reaches the second step.
			Dim destMid31 = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
			destMid31 = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV31.Address.CGroupAbbr.Convert(sourceList)
			' The second step takes the V31 intermediate and yields the V30 collection that is
			' returned.
			Dim dest = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destMid31)
			Return dest
		End Function

		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
			' Single-item version of the same two-step chain, so one item and a collection convert
			' the same way.
			Dim destMid31 = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV31.Address.CGroupAbbr.Convert(source)
			Dim dest = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(destMid31)
			Return dest
		End Function
	End Class

	Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
			' As in CGroupAbbr, this new collection is overwritten by the next line and never
			' filled itself.
			Dim destMid31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
			destMid31 = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV31.Address.CProgramKey.Convert(sourceList)
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destMid31)
			Return dest
		End Function

		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
			' The V51 program key goes to V31 first; the V30 form is built only from that
			' intermediate.
			Dim destMid31 = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV31.Address.CProgramKey.Convert(source)
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destMid31)
			Return dest
        End Function
	End Class
End Namespace
