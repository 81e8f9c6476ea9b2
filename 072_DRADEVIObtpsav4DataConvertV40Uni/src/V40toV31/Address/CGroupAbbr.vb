' Converts V4.0 group abbreviations to V3.1, as a collection or as one item, through the V40toV32
' converter and then the v3 V32toV31 converter. The two Convert overloads are told apart only by
' argument type. Neither keeps state.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Address
    ''' <summary>
    ''' V4.0 data reaches V3.1 through V3.2: this part's V40toV32 step, then the v3 DataConvertV32 V32toV31 step.
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Overloads Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CGroupAbbrCollection) As DataObjectV31.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList))
        End Function

        ''' <summary>
        ''' The V3.2 group abbreviation made by the first call is passed straight on and not kept.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal source As DataObjectV40.Device.Address.CGroupAbbr) As DataObjectV31.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source))
        End Function
    End Class
End Namespace
