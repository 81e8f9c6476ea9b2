' Converts IP filtering settings from V34 to V30. ConvertItem copies the admission and rejection
' enable flags and turns every address range into a V30 range through ConvertList, which copies
' the index, start address and end address.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Version30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V34toV30.Admin
''' <summary>
''' IPFilteringクラスの生成
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As Version30.Device.AdminSetting.Network.CIPFiltering _
                                        ) As Version30.Device.AdminSetting.Network.CIPFiltering

        Dim lngIndex As Integer = 0
        ' dest is ByRef, so a new object created here for a Nothing dest reaches the caller as
        ' well as the return value.
        If dest Is Nothing Then dest = New Version30.Device.AdminSetting.Network.CIPFiltering
        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended to dest's lists, which are never cleared, so a dest that
                ' already holds ranges keeps them alongside the new ones. A zero count skips the
                ' loop.
                For lngIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(lngIndex)))
                Next 'lngCouner
            End With
            'Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For lngIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(lngIndex)))
                Next 'lngCouner
            End With 'Rejection

        End With 'dest
        ConvertItem = dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                            ) As Version30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call builds a new V30 range; addresses are copied as they are, with no checks.
        Dim destList As New Version30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With 'destList
        ConvertList = destList
    End Function
End Class
End Namespace
