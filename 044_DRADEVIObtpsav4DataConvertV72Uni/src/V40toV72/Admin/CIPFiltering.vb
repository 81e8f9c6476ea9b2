' Converts V40 network IP filtering settings into the V72 form. ConvertItem copies the enable flag
' of the admission and rejection settings and appends one V72 address range for each V40 range,
' built through ConvertList in source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V40toV72.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' オブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim iCount As Integer = 0

            ' A Nothing dest gets a new object; otherwise the passed object is filled and
            ' returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added to the existing list on dest without clearing it. A dest
                    ' that already has ranges ends up with its old ranges followed by the
                    ' converted ones, and an empty source list adds nothing.
                    For iCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCount)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For iCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCount)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' オブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new V72 range with Index, StartAddress and EndAddress copied
            ' unchanged, so the source's index numbering is kept.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
    End Class


End Namespace
