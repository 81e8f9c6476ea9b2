' Converts V60 IP address filtering settings to V611. ConvertItem copies the Admission and
' Rejection enable flags and passes each address range through ConvertList, which builds a new
' V611 range object.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V60toV611.Admin
    Public Class CIPFiltering

#Region " IPアドレスフィルタリング変換処理 "
        ''' <summary>
        ''' IPアドレスフィルタリング変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先項目</param>
        ''' <returns>変換結果項目</returns>
        Public Shared Function ConvertItem(ByVal source As V60.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As V611.Device.AdminSetting.Network.CIPFiltering) As V611.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            ' A new object is created for Nothing. Its Admission and Rejection parts and their
            ' lists are then used as they stand, so they must already exist.
            If dest Is Nothing Then dest = New V611.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are appended to dest's existing list, so entries a supplied
                    ' dest already holds stay ahead of them; a zero-count source list adds
                    ' nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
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
        ''' Index is copied rather than renumbered, so each range keeps its source numbering even
        ''' when appended after existing entries.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As V611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim convertedItem As New V611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With convertedItem
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return convertedItem
        End Function
#End Region
    End Class
End Namespace
