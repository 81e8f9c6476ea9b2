' Converts IP filtering settings from the DataObjectV511s network model into DataObjectV55.
' ConvertItem copies the admission and rejection enable flags and adds each address range, built
' by ConvertList, to the matching destination list. Admission and rejection are handled the same
' way and independently of each other.
Imports DRADEVIO.BT.psa.v4.DataConvertV55.UnityToUnity.V511stoV55.Common

Namespace V511stoV55.Admin
    Public Class CIPFiltering
        '--------------------------------------------------------------------------------
        '   Method Name : ConvertItem()
        '   Function    : This method is used to convert data of item
        '   Argument    : ByVal source As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering,
        '                 ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        '   Return      : DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) _
                As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A Nothing dest is replaced by a new object, which also reaches the caller through
            ' ByRef. A supplied dest is updated in place, and its Admission and Rejection parts
            ' must already exist.
            If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not substituted, because the destination list is never
                    ' cleared. A dest that already holds 2 admission ranges ends with 5 after a
                    ' 3-range source, and an empty source list adds none.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Rejection ranges follow the same append rule and keep source order.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With
            Return dest
        End Function

        '--------------------------------------------------------------------------------
        '   Method Name : ConvertList()
        '   Function    : This method is used to convert list
        '   Argument    : ByVal sourceList As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        '   Return      : DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        '   Date        : 2008.09.11
        '--------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a new range object, so destination ranges share no instance with
            ' the source. Index, StartAddress and EndAddress are copied unchanged.
            Dim dest As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
