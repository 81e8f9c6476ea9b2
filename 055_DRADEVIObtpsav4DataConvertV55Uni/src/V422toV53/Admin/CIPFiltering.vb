' Converts IP filtering settings from V422 to V53. ConvertItem copies the enable flags of the
' admission and rejection sections and passes each address range in them through ConvertList,
' which builds one V53 range from one V422 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V422toV53.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        Dim index As Integer = 0

        ' A supplied dest is filled in place; for Nothing, a new object is created and handed back
        ' through the ByRef parameter.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended to whatever dest's list already holds, so a dest that
                ' already has two ranges ends with those two followed by the converted ones. The
                ' Admission and Rejection objects must already exist on dest.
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
    ''' Converts a single range despite the parameter name, copying Index, StartAddress and
    ''' EndAddress as they are.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest
    End Function
End Class
End Namespace
