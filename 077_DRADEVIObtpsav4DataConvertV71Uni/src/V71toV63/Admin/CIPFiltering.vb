' Copies V71 IP filtering settings into the V63 model. ConvertItem fills the admission and
' rejection parts of a target and creates the target only when none is passed. ConvertList maps
' each address range entry onto a new V63 range.
Namespace V71toV63.Admin
	Public Class CIPFiltering
		Public Shared Function ConvertItem(source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As DataObjectV63.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0
			' dest is ByRef, so a target created here also replaces the caller's Nothing variable.
			If dest Is Nothing Then
				dest = New DataObjectV63.Device.AdminSetting.Network.CIPFiltering

			Else
				' Nothingを代入しない
			End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced. A reused dest that already holds ranges
                    ' ends up with its old entries followed by the converted ones. An empty source
                    ' list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
		End Function

        ''' <summary>
        ''' Builds a new V63 range on every call and copies Index, StartAddress and EndAddress
        ''' unchanged, with no checks on the addresses.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim CFilteringAddressRange As New DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With CFilteringAddressRange
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return CFilteringAddressRange

        End Function

    End Class
End Namespace
