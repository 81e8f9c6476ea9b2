' Copies V4 IP filtering settings into V611 form. ConvertItem transfers the admission and
' rejection switches, and uses ConvertList to copy each address range of both lists in source
' order.
Option Explicit On
Namespace V40toV611.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' オブジェクト構造変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            ' When dest is Nothing, a new object is created and handed back through both the ByRef
            ' argument and the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so a dest that already holds ranges keeps
                    ' them and gets the converted ones after them. An empty source list adds
                    ' nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' オブジェクト構造変換(アドレス範囲)
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換データオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a new range object, so dest never shares range objects with source.
            ' Index, StartAddress and EndAddress are copied as they stand.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class

End Namespace
