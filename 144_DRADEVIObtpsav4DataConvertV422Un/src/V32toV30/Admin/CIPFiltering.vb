' Copies IP filtering settings from the V32 model to V30 by hand, field by field, for both the
' admission side and the rejection side.
Namespace V32toV30.Admin
    Public Class CIPFiltering
        Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A caller may pass Nothing; the new object is written back through the ByRef dest and
            ' is also returned.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' Inside this block the leading dot refers to dest.Admission, while source is
                ' always named in full.
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any already in dest, not replacing them. With 3
                    ' source ranges, i runs from 0 to 2; with none, the loop is skipped.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' i is reset by this For, so reusing it from the admission loop has no effect
                    ' on it.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single address range, despite the parameter name, into a new V30 object, with
        ''' Index, StartAddress and EndAddress assigned directly.
        ''' </summary>
        Shared Function ConvertList(ByVal sourceList As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tempDest As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With tempDest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return tempDest
        End Function
    End Class
End Namespace
