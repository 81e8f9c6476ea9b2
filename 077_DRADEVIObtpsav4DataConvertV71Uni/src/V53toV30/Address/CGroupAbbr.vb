' Converts group abbreviated-dial entries, either as a whole list or one at a time, from V53 to
' V30. It runs the V53toV31 converter and passes its result to the V31toV30 converter, so no field
' mapping happens here.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address

Namespace V53toV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection _
                                      ) As DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim impl As New CGroupAbbrCollection()

            Return DataConvertV71.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert( _
            V53toV31.Address.CGroupAbbr.Convert(sourceList))

        End Function

        ''' <summary>
        ''' A single group entry goes through the same two stages as the list.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr _
                                      ) As DataObjectV30.Device.Address.CGroupAbbr

            Return DataConvertV71.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert( _
            V53toV31.Address.CGroupAbbr.Convert(source))

        End Function

    End Class

End Namespace
