' Converts V42 CGroupAbbr objects, both whole collections and single items, to V30 by way of V31.
' Each Convert overload runs the V42-to-V31 converter and passes its result to the V31-to-V30
' converter.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV30.Address

    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CGroupAbbrCollection) As V30.Device.Address.CGroupAbbrCollection
            Dim groupAbbrCollV30 As V30.Device.Address.CGroupAbbrCollection
            Dim groupAbbrCollV31 As New V31.Device.Address.CGroupAbbrCollection
            ' Only the V31 result of this call is passed on, so the V30 output holds only what V31
            ' can represent.
            groupAbbrCollV31 = V42toV31.Address.CGroupAbbr.Convert(sourceList)
            groupAbbrCollV30 = V31toV30.Address.CGroupAbbr.Convert(groupAbbrCollV31)
            Return groupAbbrCollV30
        End Function

        Public Shared Function Convert(ByVal source As V42.Device.Address.CGroupAbbr) As V30.Device.Address.CGroupAbbr
            Dim groupAbbrV30 As V30.Device.Address.CGroupAbbr
            Dim groupAbbrV31 As V31.Device.Address.CGroupAbbr
            groupAbbrV31 = V42toV31.Address.CGroupAbbr.Convert(source)
            groupAbbrV30 = V31toV30.Address.CGroupAbbr.Convert(groupAbbrV31)
            Return groupAbbrV30
        End Function

    End Class

End Namespace
