' Converts v3.4 IP filtering settings to v3.0 by copying fields directly. ConvertItem copies the
' enable flag and every address range of both the admission and the rejection side. ConvertList
' builds each new v3.0 range from a v3.4 range's index, start and end address.
Namespace V34toV30.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem _
                (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' When the caller passes Nothing, a new object is created. Because dest is ByRef, the
            ' caller's variable is set to it too.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If


            With dest
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced. If dest already holds 2 ranges and the
                    ' source has 3, the result holds 5. An empty source list leaves the target
                    ' list as it was.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection side follows the same rules as admission, reusing i from 0 for
                    ' its own loop.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        '（IPフィルタリングのアドレス範囲設定の各要素）
        Public Shared Function ConvertList _
                    (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                    ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new range object. Only Index, StartAddress and EndAddress are
            ' copied, so any other property keeps the value the constructor gave it.
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest

        End Function

    End Class
End Namespace
