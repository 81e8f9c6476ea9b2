' Copies V71 IP filtering settings into the V345 model. ConvertItem carries over the admission and
' rejection enable flags. It turns every address range in each list into a V345 range through
' ConvertList, keeping the source order.
Namespace V71toV345.Admin

    ''' <summary>
    '''   Converts the IP filtering settings.
    ''' </summary>
    Public Class CIPFiltering


        ''' <summary>
        ''' dest is taken ByRef: when it is Nothing, a new object is created and handed back both
        ''' through the parameter and as the return value. Ranges are appended to the destination
        ''' lists and nothing is cleared first, so a dest that already holds ranges ends up with
        ''' both old and new ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
                                               ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering) _
                                               As DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV345.Device.AdminSetting.Network.CIPFiltering


            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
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


        ''' <summary>
        ''' Converts a single range, despite the parameter name: Index, StartAddress and EndAddress
        ''' are copied unchanged into a new V345 object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destAddressRange As New DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destAddressRange
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destAddressRange

        End Function

    End Class


End Namespace
