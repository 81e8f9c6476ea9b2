' Converts V3.4.5 group abbreviations, one at a time or as a collection, to V3.2.2 by chaining
' V345toV53, V53toV40 and V40toV322. Each step's return value is the input of the next.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V345toV322.Address
    ''' <summary>V3.4.5 to V3.2.2: GroupAbbr through V345toV53, V53toV40, V40toV322.</summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' At each step the collection overload is chosen by the type that the step before returns.
        ''' No destination is passed in.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As Src.Address.CGroupAbbrCollection) As Dst.Address.CGroupAbbrCollection
            Return ToV322.Address.CGroupAbbr.Convert(ToV40.Address.CGroupAbbr.Convert(ToV53.Address.CGroupAbbr.Convert(source)))
        End Function

        ''' <summary>
        ''' The single group is passed through the three steps without a target from the caller, and
        ''' the last step's return value is the result.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As Src.Address.CGroupAbbr) As Dst.Address.CGroupAbbr
            Return ToV322.Address.CGroupAbbr.Convert(ToV40.Address.CGroupAbbr.Convert(ToV53.Address.CGroupAbbr.Convert(source)))
        End Function

    End Class
End Namespace
