' Converts group abbreviated addresses from V53 to V30, either as a collection or as a single
' item. Both overloads first convert to the V31 model and then convert that result from V31 to
' V30, without keeping any state.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V53toV30.Address
    ''' <summary>
    ''' CGroupAbbr
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Convert - パターン1
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection

            ' The V31 collection is only an intermediate step.
            Dim _conv1 = V53toV31.Address.CGroupAbbr.Convert(sourceList)
            Return V31toV30.Address.CGroupAbbr.Convert(_conv1)

        End Function

        ''' <summary>
        ''' Convert - パターン2
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr

            Dim _conv1 = V53toV31.Address.CGroupAbbr.Convert(source)
            Return V31toV30.Address.CGroupAbbr.Convert(_conv1)

        End Function


    End Class
End Namespace
