' Converts V3.4 group abbreviations to the V31 format, as a list or one at a time. It runs the
' V34toV40 Convert of the same shape and hands its V40 result to the V40toV31 Convert.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV34 = DRADEVIO.bt.psa.v4.DataConvertV34

Namespace V34toV31.Address
    ''' <summary>
    ''' V3.4 data reaches V31 through V4.0: this part's V34toV40 step, then the V40toV31 step.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Nothing is filtered here; whether any entry is dropped depends on the two Convert steps.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection) As DataObjectV31.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CGroupAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CGroupAbbr.Convert(sourceList))
        End Function

        Public Shared Overloads Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr) As DataObjectV31.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CGroupAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CGroupAbbr.Convert(source))
        End Function
    End Class
End Namespace
