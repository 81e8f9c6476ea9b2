' Copies V30 IP filtering settings into V23 objects. For both the admission and the rejection
' part, ConvertItem copies the enable flag and appends every address range, each converted by
' ConvertList, to the destination's list.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Common
Namespace V30toV23.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Convert IPFiltering Setting
    ''' </summary>
    ''' <param name="source">V30 IPFiltering setting</param>
    ''' <param name="dest">V23 IPFiltering setting</param>
    ''' <returns>Converted V23 IPFiltering setting</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        Dim intCount As Integer = 0
        ' A new object is created only when dest is Nothing, and it reaches the caller through the
        ' ByRef parameter.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest
            ' Admission  parameter
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended rather than replacing the list, so a dest that already holds
                ' ranges keeps them and gains the source's. A source with Count 0 adds nothing.
                For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))
                Next
            End With
            ' Rejection parameter
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
                Next
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' convert filtering address range
    ''' </summary>
    ''' <param name="sourceList">V30 address range</param>
    ''' <returns>Converted V23 address range</returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Converts one range: it always returns a new object, with Index, StartAddress and
        ' EndAddress copied unchanged.
        Dim desList As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With desList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return desList
    End Function

End Class
End Namespace
