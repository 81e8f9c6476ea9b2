' Converts V50 IP filtering settings into V40. ConvertItem copies the enable flag of the admission
' and rejection sides. It then appends a V40 copy of each address range, which ConvertList builds
' from the range's index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Namespace V50toV40.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            Dim intI As Integer = 0

            ' When dest is Nothing, a new object is created and returned through the ByRef
            ' parameter; a dest that is given is filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' Admissionの設定
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' AddressRangeListの設定
                    For intI = 0 To source.Admission.AddressRangeList.Count - 1

                        ' Ranges are appended, not replaced. A dest that already holds ranges
                        ' keeps them and gains the source ranges after them, in source order; an
                        ' empty source list adds nothing.
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(intI)))

                    Next

                End With
                ' Rejectionの設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' AddressRangeListの設定
                    For intI = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(intI)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Converts a single range object into a new V40 range, copying its three fields; the
        ''' source object is not modified.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            '変換結果を格納するオブジェクト
            Dim destCollection As New DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' ソースオブジェクトから宛先オブジェクトへコピー

            With destCollection

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return destCollection

        End Function

    End Class


End Namespace
