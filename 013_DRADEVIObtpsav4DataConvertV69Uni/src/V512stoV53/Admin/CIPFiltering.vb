' Converts V512s IP filtering settings into V53 settings. ConvertItem copies the enable flags of
' the admission and rejection sections. It converts each address range through ConvertList, which
' builds a new V53 range from the index, start address and end address.
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.AdminSetting.Network
Imports DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common
Imports DRADEVIO.BT.PSA.V4.DataConvertV69.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.Admin
Public Class CIPFiltering
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, _
                                          ByRef dest As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
                                          ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        ' One counter serves both loops, and each For statement resets it to 0.
        Dim index As Integer = 0

        ' A Nothing dest gets a new object, which also reaches the caller through ByRef. Admission
        ' and Rejection are written in place, so they must already exist on dest.
        If dest Is Nothing Then dest = New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        With dest
            '------------------------------------------
            '  Admission
            '------------------------------------------
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced. If dest already holds ranges, the converted
                ' ones follow them. An empty source list adds nothing, because the loop runs from
                ' 0 to -1.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next
            End With

            '------------------------------------------
            '  Rejection
            '------------------------------------------
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' The rejection ranges follow the same append rule as the admission ranges.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' リストデータの変換
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                     ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call creates a new range object, so the V53 lists never hold the V512s range
        ' objects themselves.
        Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest
    End Function

End Class
End Namespace
