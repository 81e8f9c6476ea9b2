' Converts V401 group abbreviations into DataObjectV30 objects through two Convert overloads. Each
' forwards to UnityToUnity.V401toV30.Address.CGroupAbbr, and the compiler selects the overload by
' whether a collection or a single entry is passed.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV20 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401toV30.Address

    Public Class CGroupAbbr

#Region "Convert"

        ''' <summary>
        ''' This takes a whole CGroupAbbrCollection and returns the collection from the forwarded
        ''' call.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV20.Device.Address.CGroupAbbrCollection) As DataObjectV11.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV20.Device.Address.CGroupAbbr) As DataObjectV11.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.Address.CGroupAbbr.Convert(source)
        End Function

#End Region
    End Class
End Namespace
