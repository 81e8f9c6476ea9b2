' Converts V69 IP filtering settings to V30 by copying the enable flag and address ranges of the
' admission and rejection lists. ConvertItem walks both lists and calls ConvertList to build each
' V30 range.
Namespace V69toV30.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' dest is ByRef, so when the caller passes Nothing the object created here is handed
            ' back to the caller as well as returned.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()

            With dest
                With .Admission  '許可設定
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: a dest already holding 2 admission ranges
                    ' ends with 5 after a source with 3, and an empty source list makes the loop
                    ' run zero times.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection  '拒否設定
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds one new V30 range per call, copying Index, StartAddress and EndAddress
            ' unchanged.
            Dim _result As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With _result
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return _result
        End Function

    End Class

End Namespace
