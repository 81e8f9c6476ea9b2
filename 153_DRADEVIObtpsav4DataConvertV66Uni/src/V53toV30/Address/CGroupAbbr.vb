' Converts V53 group abbreviations, singly or as a collection, to V30 by going through V31. The
' V53-to-V31 converter runs first, then the V31-to-V30 converter.
Imports DRADEVIO.bt.psa

Namespace V53toV30.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim oTmpList As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection

            oTmpList = v4.DataConvertV66.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(sourceList)
            Return v4.DataConvertV66.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(oTmpList)
        End Function
        ''' <summary>
        ''' The single-item overload uses the same two-stage path, with no destination argument.
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Dim oTmp As v3.DataObjectV31.Device.Address.CGroupAbbr = v4.DataConvertV66.UnityToUnity.V53toV31.Address.CGroupAbbr.Convert(source)
            Return v4.DataConvertV66.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(oTmp)
        End Function
    End Class
End Namespace
