' Converts V64 IP filtering settings into V66 ones. ConvertItem copies the enable flag of the
' admission and rejection rule sets and converts each address range through ConvertList, which
' copies index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V64toV66.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 目的IPフィルタリング定義データと元IPフィルタリング定義データの相互変換クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Network.CIPFiltering, _
                                    ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) _
                                    As DataObjectV66.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer
            ' If a dest is supplied, its ranges are not cleared: converted ranges are appended
            ' after any it already holds.
            If dest Is Nothing Then dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering()
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' The loop keeps the source order, and a source list with no ranges leaves the
                    ' destination list as it was.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
                                                DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new V66 range is created on every call, so the result never shares an object with
            ' the source.
            Dim dest As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
