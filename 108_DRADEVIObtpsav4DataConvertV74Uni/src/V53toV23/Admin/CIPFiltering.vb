' Converts V53 network IP filtering settings and filtering address ranges to V23. It runs the
' V53-to-V30 converter and then passes that result to the V30-to-V23 converter from the v3
' library.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports v53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace V53toV23.Admin
Public Class CIPFiltering
    '---------------------------------------------------
    'Inputs : source As v53.CIPFiltering
    '         dest As CIPFiltering
    'Results : As CIPFiltering
    '---------------------------------------------------
    Public Shared Function ConvertItem(source As v53.CIPFiltering, ByRef dest As V23.CIPFiltering) As V23.CIPFiltering
		' The V30 local is only a placeholder destination for the first stage. The returned V30
		' object is what the second stage converts into the caller's dest.
		Dim v53IPFilter As v53.CIPFiltering = source
		Dim v30IPFilter As V30.CIPFiltering = Nothing
		Dim v30Result As V30.CIPFiltering = V53toV30.Admin.CIPFiltering.ConvertItem(v53IPFilter, v30IPFilter)
		Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30Result, dest)
    End Function

    '---------------------------------------------------
    'Inputs : sourceList As v53.Parameter.CFilteringAddressRange
    'Results : As CFilteringAddressRange
    '---------------------------------------------------
    Public Shared Function ConvertList(sourceList As v53.Parameter.CFilteringAddressRange) As V23.Parameter.CFilteringAddressRange
        ' No destination is involved here; each stage returns the object that the next stage
        ' consumes.
        Dim v30list As V30.Parameter.CFilteringAddressRange = V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v30list)
    End Function

End Class
End Namespace
