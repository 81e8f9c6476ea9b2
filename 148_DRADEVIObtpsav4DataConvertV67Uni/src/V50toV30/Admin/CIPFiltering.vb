' Converts a V5.0 IP filtering setting into the V3.0 object by copying the admission and rejection
' sides separately. For each side, ConvertItem copies the enable flag and appends one new V3.0
' address range per source range, built by ConvertList from the range's index, start address and
' end address. ConvertItem creates dest when it is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network

Namespace V50toV30.Admin
    Public Class CIPFiltering

        '----------------------------------------------------------------------
        '　項目はV3.1で減っているが、設定（少なくとも）できないだけで、
        '取得時にデフォルト値で補われるはず
        '----------------------------------------------------------------------

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
             ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim cnt As Integer = 0

            ' dest is ByRef, so an object created here also replaces the caller's Nothing
            ' variable.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                ' Admission
                With .Admission

                    ' IsEnable
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, never replacing existing ones. If dest already holds 2
                    ' admission ranges and the source has 3, dest ends with 5, so converting into
                    ' the same dest twice duplicates entries. An empty source list gives a bound
                    ' of -1, and the loop does not run.
                    For cnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(cnt)))
                    Next

                End With

                ' Rejection
                With .Rejection

                    ' IsEnable
                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection list is appended to in the same way, independently of the
                    ' admission list.
                    For cnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(cnt)))
                    Next

                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range object, so the entries added to dest are never shared
            ' with the source.
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class ' CIPFiltering
End Namespace
