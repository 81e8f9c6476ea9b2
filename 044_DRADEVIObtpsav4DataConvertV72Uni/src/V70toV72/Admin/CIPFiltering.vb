' Converts IP-filtering settings from V70 to V72. The admission and rejection sections each get
' their enable flag and a copy of their address ranges, and each range is converted by
' ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter

Namespace V70toV72.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Fills dest from source; when dest is Nothing, a new object is created and returned
        ''' through the ByRef parameter. Ranges are added with Add, so if a supplied dest already
        ''' holds ranges, they stay and the converted ones come after them. An empty source range
        ''' list adds nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.AdminSetting.Network.CIPFiltering, _
                    ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering _
                    ) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Else
            End If

            With dest

                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are copied in index order, so they keep their source sequence.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                    Next index
                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                    Next index
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V72 range that copies Index, StartAddress and EndAddress unchanged. The
        ''' values are not validated or reordered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {
                                                                                    .Index = sourceList.Index,
                                                                                    .StartAddress = sourceList.StartAddress,
                                                                                    .EndAddress = sourceList.EndAddress}
        End Function

    End Class
End Namespace
