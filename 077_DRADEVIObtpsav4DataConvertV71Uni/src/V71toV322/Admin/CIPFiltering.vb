' Copies IP filtering settings from a V71 data object into a V322 one. ConvertItem handles the
' admission section and the rejection section alike. For each, it copies the enable flag and
' passes every source address range through ConvertList, appending each result to the
' destination's list. ConvertList builds a new V322 range with the same index, start address and
' end address.
Imports DRADEVIO.bt.psa.v4

Namespace V71toV322.Admin
    ''' <summary>
    ''' Converts IP filtering settings from the V71 format to V322.
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' Item毎の処理
        ''' </summary>
        ''' <param name="source">変換対象のItem</param>
        Public Shared Function ConvertItem(source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' When the caller passes Nothing, a new object is created; because dest is ByRef, the
            ' caller's variable also ends up holding it.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so any entries already in a passed-in
                    ' destination stay ahead of the converted ones. An empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A fresh object is built for every range, so no V322 range is shared between
            ' collections.
            Dim dest As New DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest


        End Function

    End Class
End Namespace
