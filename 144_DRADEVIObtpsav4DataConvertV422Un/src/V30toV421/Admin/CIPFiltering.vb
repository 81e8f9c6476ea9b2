' Copies a V30 CIP filtering setting into the V421 model, converting its admission and rejection
' address-range lists entry by entry. ConvertItem fills the caller's destination, creating it when
' Nothing, and calls ConvertList to build each V421 range from a V30 range.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V30toV421.Admin
Public Class CIPFiltering
#Region "Merge Object"
    ''' <summary>
    ''' dest is passed ByRef, so a newly created object reaches the caller as well as being
    ''' returned. Ranges are appended rather than replacing the list, so a dest that already holds
    ''' two ranges ends with those two followed by the source's ranges.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V421.Device.AdminSetting.Network.CIPFiltering) As V421.Device.AdminSetting.Network.CIPFiltering
        Dim intCnt As Integer = 0
        If (dest Is Nothing) Then
            dest = New V421.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' An empty source list makes the loop run 0 To -1, so nothing is added.
                For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
                Next
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Always returns a new range, with Index, StartAddress and EndAddress copied unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New V421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With
        Return dest
    End Function

#End Region
End Class
End Namespace
