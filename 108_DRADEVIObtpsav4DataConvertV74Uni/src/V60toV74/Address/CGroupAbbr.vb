Namespace V60toV74.Address
'#############################################################################
'# Name    : CGroupAbbr
'# Date    : 2008/23/04
'#############################################################################
Public Class CGroupAbbr

    Public Shared Sub ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr _
                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr)

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
        dest.ID = source.ID
        dest.Entry = source.Entry

        ' Group members are converted only when the new V74 group already has a
        ' DestinationCollection. If it is Nothing, members are not carried over. The existing
        ' collection is passed to the converter and replaced by its result.
        If Not dest.Detail.DestinationCollection Is Nothing Then
            With dest.Detail
                Dim converter As New DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V60toV74.Misc.CDestinationCollection
                .DestinationCollection = converter.ConvertCollection(source.Detail.DestinationCollection _
                                                                                               , .DestinationCollection)
            End With
        End If

    End Sub

    Public Shared Function Convert(ByVal _Source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection) _
     As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection

        Convert = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
        Dim Item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
        Dim GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr

        ' One new V74 group is made per source group, in source order.
        For Each GroupAbbr In _Source
            Item = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
            Call ConvertItem(GroupAbbr, Item)
            Convert.Add(Item)
        Next

    End Function

End Class
End Namespace
