' Converts V512s IP filtering settings into the V55 model. ConvertItem copies the admission and
' rejection enable flags and rebuilds each side's address ranges, calling ConvertList once per
' range. ConvertList returns a new V55 range holding the same index, start address and end
' address.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV55.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V512stoV55.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' 【IPフィルタリング】設定用オブジェクトから保持用への変換
        ''' </summary>
        ''' <param name="source">機器設定変換元オブジェクト</param>
        ''' <param name="dest">機器設定復元オブジェクト</param>
        ''' <returns>機器設定復元オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A new object is made when dest is Nothing, and since dest is ByRef the caller
            ' receives it as well.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering

            With dest

                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not substituted, so a dest passed in with ranges
                    ' already listed keeps them ahead of the copied ones; an empty source list
                    ' runs no iterations.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges follow the same append rule as admission ranges.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 【IPフィルタリング】設定用オブジェクトから保持用への変換
        ''' </summary>
        ''' <param name="sourceList">機器設定変換元オブジェクト</param>
        ''' <returns>機器設定復元オブジェクト</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call builds a separate range object, so the V55 lists never hold the V512s
            ' range objects themselves.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
