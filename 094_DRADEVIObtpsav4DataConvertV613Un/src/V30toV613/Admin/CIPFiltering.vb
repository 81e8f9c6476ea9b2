' Converts a V30 IP filtering setting into V613 form, copying the enable flag and the address
' ranges of both the admission and the rejection list. ConvertItem walks each V30 range list in
' order and hands every range to ConvertList, which builds a new V613 range with the same index
' and start and end addresses.
Imports DRADEVIO.bt.psa.v3

#Region "IPFiltering"
Namespace V30toV613.Admin
Public Class CIPFiltering

    ''' <summary>IPFiltering(V30 to V613)</summary>
    ''' <param name="source">IPFiltering(V30)</param>
    ''' <param name="dest">IPFiltering(V613)</param>
    ''' <returns>IPFiltering(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As DataObjectV613.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        ' When dest is Nothing, a new object is created and, through ByRef, also handed back to
        ' the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended rather than substituted, so a dest that already holds ranges
                ' keeps them and the converted ones follow. An empty source list adds nothing.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            'Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>CFilteringAddressRange(V30 to V613)</summary>
    ''' <param name="source">CFilteringAddressRange(V30)</param>
    ''' <returns>CFilteringAddressRange(V613)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' A new V613 range is built on every call, so each converted entry is a separate object
        ' from its V30 source.
        Dim dest As New DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return dest
    End Function

End Class
End Namespace

#End Region
