' Converts IP filtering settings from V53 to V30 by copying the fields by hand. ConvertItem fills
' the admission and rejection sections and calls ConvertList once for each address range.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV30.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim intCount As Integer = 0
        ' dest is ByRef, so the object created here is visible to the caller afterwards.
        If dest Is Nothing Then
            dest = New V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Converted ranges are appended to the destination list, so an existing dest keeps
                ' any ranges it already held and the new ones follow them. A source list with
                ' Count 0 gives a loop from 0 to -1, which runs no iterations.
                For intCount = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCount = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                Next
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Converts a single address range, despite the method's name: only Index, StartAddress and
        ' EndAddress are copied into a new V30 range.
        Dim oresultList As New V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With oresultList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return oresultList
    End Function

End Class
End Namespace
