' Converts group abbreviations from V53 to V30 by converting first to V31 and then from V31 to
' V30, both for whole collections and for single entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V53toV30.Address
    Public Class CGroupAbbr

#Region "Convert V53 To V30"

        ''' <summary>
        ''' The result of the V53-to-V31 collection conversion becomes the input of the V31-to-V30
        ''' conversion.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim bufV31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection()
            bufV31 = V53toV31.Address.CGroupAbbr.Convert(sourceList)

            Return V31toV30.Address.CGroupAbbr.Convert(bufV31)
        End Function

        ''' <summary>
        ''' Converts a single group abbreviation through one V31 object.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr
            Dim bufV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr = V53toV31.Address.CGroupAbbr.Convert(source)

            Return V31toV30.Address.CGroupAbbr.Convert(bufV31)
        End Function

#End Region

    End Class

End Namespace
