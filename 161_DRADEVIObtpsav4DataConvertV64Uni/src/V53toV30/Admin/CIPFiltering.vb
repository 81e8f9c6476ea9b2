' Maps IP filtering settings from V53 to V30 directly, field by field, with no intermediate
' version. ConvertItem copies the enable flag and the address ranges of both the admission and
' rejection lists, and calls ConvertList to build each V30 range from Index, StartAddress and
' EndAddress.
Imports CTDataObj = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports CPTDataObj = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V53toV30.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As CTDataObj.CIPFiltering, _
                                           ByRef dest As CPTDataObj.CIPFiltering) _
                                           As CPTDataObj.CIPFiltering

            Dim ii As Integer = 0
            ' dest is ByRef, so a new object created for a Nothing dest is also written back to
            ' the caller's variable.
            If dest Is Nothing Then
                dest = New CPTDataObj.CIPFiltering()
            End If
            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever dest already holds, so converting into a
                    ' reused dest keeps its earlier entries. When Count is 0 the loop body does
                    ' not run.
                    For ii = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(ii)))
                    Next
                End With
                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For ii = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection list is filled in the same way as the admission list,
                        ' keeping the source order.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(ii)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As CTDataObj.Parameter.CFilteringAddressRange) As CPTDataObj.Parameter.CFilteringAddressRange
            ' A new range object is made on every call, so the V30 list never shares range objects
            ' with the V53 source.
            Dim destList As New CPTDataObj.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
