' Converts V3.4.5 CGroupAbbr collections or single entries to V4.01 by feeding the V345toV53
' result into V53toV401.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V345toV401.Address
    ''' <summary>V3.4.5 to V4.01: GroupAbbr through V345toV53, V53toV401.</summary>
    Public Class CGroupAbbr

        Public Overloads Shared Function Convert(ByVal source As Src.Address.CGroupAbbrCollection) As Dst.Address.CGroupAbbrCollection
            ' Overload resolution on the argument type picks the collection or single-item form at
            ' each stage, and neither stage takes a destination object.
            Return ToV401.Address.CGroupAbbr.Convert(ToV53.Address.CGroupAbbr.Convert(source))
        End Function

        Public Overloads Shared Function Convert(ByVal source As Src.Address.CGroupAbbr) As Dst.Address.CGroupAbbr
            Return ToV401.Address.CGroupAbbr.Convert(ToV53.Address.CGroupAbbr.Convert(source))
        End Function

    End Class
End Namespace
