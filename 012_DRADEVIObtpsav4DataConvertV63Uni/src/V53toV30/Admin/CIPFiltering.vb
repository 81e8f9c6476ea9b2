Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace V53toV30.Admin
    '=============================================================================
    ' Class    : Admin.CIPFiltering
    ' Purpose  : Convert from IPFiltering V5_3 to IPFiltering V3_0 for Hyogo Project
    '
    '=============================================================================
    Public Class CIPFiltering

        '=========================================================================
        ' Method    : ConvertItem
        ' Function  : Convert from IPFiltering V5_3 to IPFiltering V3_0 for Hyogo Project
        ' Parameters: source, dest
        ' Returns   : IPFiltering (V3_0)
        '=========================================================================
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' One counter serves both loops; each For resets it, so its value carries nothing
            ' between the Admission and Rejection passes.
            Dim i As Integer = 0
            ' dest is ByRef. When it is Nothing, a new V3_0 object is created and the caller's
            ' variable is set to it, so the return value and dest are always the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                '/* Start of Changing implement All by Copy Member by Copy Member */
                '/*---------------------Admission-------------------------------------------*/
                With .Admission
                    ' This relies on dest.Admission already existing; only the dest object itself
                    ' is created here.
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced. If dest already holds ranges, the source
                    ' ranges follow them. With an empty source list the loop runs 0 To -1 and adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '/*---------------------Rejection-------------------------------------------*/
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest
        End Function

        '=========================================================================
        ' Method    : ConvertList
        ' Function  : Convert from IPFilteringAddressRange V5_3 to IPFilteringAddressRange V3_0 for Hyogo Project
        ' Parameters: sourceList
        ' Returns   : CFilteringAddressRange (V3_0)
        '=========================================================================
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                           As CFilteringAddressRange
            ' Each call builds a new V3_0 range. Index, StartAddress and EndAddress are copied
            ' unchanged, with no range checks.
            Dim oResult As New CFilteringAddressRange
            With oResult
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return oResult
        End Function
    End Class
End Namespace
