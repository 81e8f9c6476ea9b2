' Converts IP filtering settings from V53 to V422 data objects. ConvertItem copies the enable flag
' of the admission and rejection lists and passes each address range through ConvertList, which
' builds a new V422 range.
Namespace V53toV422.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' When dest is Nothing, a new object is created and, because dest is ByRef, also returned
        ''' in the caller's variable. Ranges are appended to the lists already on dest, so a dest
        ''' holding two admission ranges ends with five after a source with three.
        ''' </summary>
        Public Shared Function ConvertItem([source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering) _
        As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                '-------------------------------------------------------------------------
                'Admission
                '-------------------------------------------------------------------------
                With .Admission
                    ' Each list below is walked by index from 0 to Count - 1, so an empty source
                    ' list adds nothing.
                    .IsEnable = [source].Admission.IsEnable 'Is Enable
                    '許可リスト設定
                    For i = 0 To [source].Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList([source].Admission.AddressRangeList(i)))
                    Next
                End With

                '-------------------------------------------------------------------------
                'Rejection
                '-------------------------------------------------------------------------
                With .Rejection
                    .IsEnable = [source].Rejection.IsEnable 'Is Enable
                    '拒否リスト設定
                    For i = 0 To [source].Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList([source].Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress unchanged into a new range; indices are kept
        ''' as they are, not renumbered to the destination's positions.
        ''' </summary>
        Public Shared Function ConvertList([sourceList] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = [sourceList].Index
                .StartAddress = [sourceList].StartAddress
                .EndAddress = [sourceList].EndAddress

            End With
            Return dest
        End Function

    End Class
End Namespace
