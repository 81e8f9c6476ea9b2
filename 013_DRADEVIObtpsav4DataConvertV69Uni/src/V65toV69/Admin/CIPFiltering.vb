' Copies V65 IP filtering settings into a V69 object and treats the admission and rejection rule
' sets the same way. ConvertItem sets each set's enable switch and appends every source address
' range after passing it through ConvertList, which copies the index, start and end addresses into
' a new V69 range.
Option Strict Off
Option Explicit On

Namespace V65toV69.Admin
	Public Class CIPFiltering

		''' <summary>
		''' チャンジIPFiltering
		''' </summary>
		''' <param name="source">source</param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As DataObjectV69.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0
            ' A supplied dest is filled in place, and because dest is ByRef a newly created object
            ' also reaches the caller.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replacing existing ones: if dest already holds 1
                    ' admission range and the source has 3, dest ends with 4. An empty source list
                    ' runs the loop from 0 to -1, so nothing is added.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                ' Index is carried over from the source rather than taken from the range's
                ' position in the destination list.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
