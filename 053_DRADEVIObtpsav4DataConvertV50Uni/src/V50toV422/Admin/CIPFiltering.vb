' Converts IP filtering settings from the V50 network admin model to the V422 one. ConvertItem
' copies the enable switch of the admission list and of the rejection list, and appends each of
' their address ranges, converted by ConvertList, in source order.
Namespace V50toV422.Admin
    Public Class CIPFiltering

        ' Function Name   	:	ConvertItem
        ' Create Date    	:	2009/03/27
        ' Function       	:	IPFiltering„ÇíConvert
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV422.Device.AdminSetting.Network.CIPFiltering) As DataObjectV422.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' When a dest is passed in, it is reused and not cleared. Its range lists are appended
            ' to, so any ranges they already hold stay ahead of the converted ones.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list the loop body never runs, and only IsEnable is
                    ' copied.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With


            End With
            Return dest

        End Function

        ''' <summary>
        ''' Converts one range entry into a new V422 object. Its index and its start and end
        ''' addresses are copied unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim returnList As New DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With returnList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return returnList
        End Function

    End Class
End Namespace
