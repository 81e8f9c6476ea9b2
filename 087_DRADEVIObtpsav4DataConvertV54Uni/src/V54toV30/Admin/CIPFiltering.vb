' Copies IP filtering settings from the Ver.5.4 network admin model into the Ver.3.0 model
' directly, member by member, with no intermediate version. ConvertItem copies the enable flag of
' the admission and rejection sections. It converts each of their address ranges with ConvertList,
' which builds a new Ver.3.0 range from the source's index, start address and end address.
Imports NetV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network
Imports myParam = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter
Namespace V54toV30.Admin
Public Class CIPFiltering
    ''' <summary>CIPFilteringの変換</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As NetV54.CIPFiltering, ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        ' When the caller passes Nothing, a new object is created here. Because dest is ByRef,
        ' that object is also handed back through the argument.
        If dest Is Nothing Then
            dest = New psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest

            'Admission
            With .Admission
                ' source, its Admission section and that section's range list must not be Nothing.
                ' Ranges are appended with Add, so ranges already in an existing dest stay ahead
                ' of the converted ones.
                .IsEnable = source.Admission.IsEnable
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With
            'Rejection
            With .Rejection
                ' The rejection section follows the same rule: the flag is copied over, and the
                ' converted ranges are added after any ranges dest already holds.
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>FilteringAddressRangeの変換</summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As myParam.CFilteringAddressRange) As psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim list As psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call creates a new range, so the source and destination lists never share a range
        ' instance. The index and addresses are copied exactly as they are.
        list = New psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With list
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return list
    End Function

End Class
End Namespace
