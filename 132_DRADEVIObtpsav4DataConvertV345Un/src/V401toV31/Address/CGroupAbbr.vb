' Converts V4.01 group abbreviations, either as a collection or as a single item, to V3.1 by
' chaining the V401toV40 and V40toV31 Convert methods.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Dst = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports ToV31 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V401toV31.Address
    ''' <summary>V4.01 to V3.1: GroupAbbr through V401toV40, V40toV31.</summary>
    Public Class CGroupAbbr

        Public Overloads Shared Function Convert(ByVal source As Src.Address.CGroupAbbrCollection) As Dst.Address.CGroupAbbrCollection
            ' The V4.0 result of the inner call is the argument of the V3.1 step. No destination
            ' is passed, so each step creates its own result.
            Return ToV31.Address.CGroupAbbr.Convert(ToV40.Address.CGroupAbbr.Convert(source))
        End Function

        Public Overloads Shared Function Convert(ByVal source As Src.Address.CGroupAbbr) As Dst.Address.CGroupAbbr
            Return ToV31.Address.CGroupAbbr.Convert(ToV40.Address.CGroupAbbr.Convert(source))
        End Function

    End Class
End Namespace
