
' Converts V34 group-abbreviation address data to the V31 model by passing each argument unchanged
' to the same-named DataConvertV34 converter, with no logic or state here.
Namespace V34toV31.Address
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Collection form; empty or Nothing input gets whatever the delegate does with it.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbrCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(sourceList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CGroupAbbr) As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV31.Address.CGroupAbbr.Convert(source)
        End Function

    End Class
End Namespace
