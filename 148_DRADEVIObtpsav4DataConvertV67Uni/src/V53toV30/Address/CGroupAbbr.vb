' Converts group abbreviated-dial entries, either as a list or one at a time, from V53 to V30. It
' does this by chaining the V53-to-V31 Convert and then the V31-to-V30 Convert. The V31 result of
' the first call is the only input to the second, and this class does no field mapping itself.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV31.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V31toV30.Address
Imports PV2 = DRADEVIO.bt.psa.v2
Imports PV3 = DRADEVIO.bt.psa.v3
Imports PV4 = DRADEVIO.bt.psa.v4

Namespace V53toV30.Address
    ''' <summary>
    ''' Summary description for CGroupAbbr.
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As PV4.DataObjectV53.Device.Address.CGroupAbbrCollection) As PV3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim newList As New PV3.DataObjectV31.Device.Address.CGroupAbbrCollection
            newList = V53toV31.Address.CGroupAbbr.Convert(sourceList)
            Return V31toV30.Address.CGroupAbbr.Convert(newList)

        End Function

        ''' <summary>
        ''' A single entry follows the same V53-to-V31-to-V30 chain as the list overload.
        ''' </summary>
        Public Shared Function Convert(ByVal source As PV4.DataObjectV53.Device.Address.CGroupAbbr) As PV3.DataObjectV30.Device.Address.CGroupAbbr
            Dim dest As PV3.DataObjectV31.Device.Address.CGroupAbbr
            dest = V53toV31.Address.CGroupAbbr.Convert(source)
            Return V31toV30.Address.CGroupAbbr.Convert(dest)
        End Function

    End Class
End Namespace
