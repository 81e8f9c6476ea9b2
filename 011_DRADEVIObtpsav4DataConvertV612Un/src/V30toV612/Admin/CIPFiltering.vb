' Converts IP filtering settings from the V30 model to the V612 model. ConvertItem copies the
' enable flags of the admission and rejection parts and converts each of their address ranges with
' ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V30toV612.Admin
    ''' <summary>
    ''' IPFilteringクラスを定義する.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPFilteringを変換する.
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後IPFiltering</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim count As Integer = 0

            ' A Nothing dest is replaced with a new object through the ByRef parameter; otherwise
            ' the given object is filled.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For count = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Converted ranges are appended to the existing AddressRangeList without
                        ' clearing it first, so ranges already on a passed-in dest remain ahead of
                        ' the new ones. An empty source list adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(count)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For count = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(count)))
                    Next
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' CFilteringAddressRange変換する.
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後のCFilteringAddressRange</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Assigning to the function name sets the return value, giving a new range object per
            ' call with Index, StartAddress and EndAddress copied.
            ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With ConvertList
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
        End Function
    End Class
End Namespace
