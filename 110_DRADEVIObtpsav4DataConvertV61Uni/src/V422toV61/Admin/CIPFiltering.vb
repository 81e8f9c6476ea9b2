' Converts V422 IP filtering settings into V61 ones. ConvertItem sets the enable flag of the
' admission side and the rejection side. It converts each address range of both sides through
' ConvertList, which copies one range entry's index, start address and end address.
Imports DRADEVIO.bt.psa.v4

Namespace V422toV61.Admin
Public Class CIPFiltering

    ''' <summary>IPフィルタリング情報の変換を行う</summary>
    ''' <param name="source">変換元となる項目</param>
    ''' <param name="dest">変換先となる項目</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' dest is ByRef, so when the caller passes Nothing, the caller's variable receives the new
        ' object, which is also the one returned.
        If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering

        With dest

            '許可
            With .Admission

                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced, so a dest that already holds ranges keeps
                ' them and gains the source's ranges after them, in source index order from 0.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            '拒絶
            With .Rejection

                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With

        End With

        Return dest

    End Function

    ''' <summary>IPフィルタリング情報のコレクションの変換を行う</summary>
    ''' <param name="sourceList">変換元となる項目のコレクション</param>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim dest As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With

        Return dest

    End Function

End Class
End Namespace
