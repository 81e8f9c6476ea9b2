' Converts V55 IP filtering settings into V61 form. ConvertItem fills the admission and rejection
' halves of dest, each with its enable flag and its address ranges. Every V55 range becomes a new
' V61 range object through ConvertList, which copies Index, StartAddress and EndAddress.
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V55toV61.Admin
    Public Class CIPFiltering
        Overloads Shared Function ConvertItem(ByVal source As V55.Device.AdminSetting.Network.CIPFiltering _
                           , ByRef dest As V61.Device.AdminSetting.Network.CIPFiltering _
                           ) As V61.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            ' A new object is made only when dest is Nothing, and because dest is ByRef the
            ' caller's variable then holds it.
            If dest Is Nothing Then
                dest = New V61.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                ' フィールドのコピー
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the list dest already has, with no clearing first. A
                    ' reused dest therefore keeps its earlier ranges ahead of the converted ones,
                    ' and an empty source list adds nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function


        Overloads Shared Function ConvertList(ByVal sourceList As V55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                           ) As V61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim rtnValue As New V61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With rtnValue
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return rtnValue
        End Function
    End Class
End Namespace
