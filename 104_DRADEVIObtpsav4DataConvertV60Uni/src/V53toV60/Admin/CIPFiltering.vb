' Copies V53 IP filtering settings into a V60 object: the admission and rejection lists of address
' ranges, each with its enable switch. ConvertItem walks both lists and hands every range to
' ConvertList, which builds a new V60 range holding the same index, start address and end address.
' The caller may pass an existing V60 object or Nothing. A new object created for Nothing is also
' handed back through the ByRef parameter.
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace V53toV60.Admin
    Public Class CIPFiltering
        '///<summary>
        '/// IPFiltering設定変換関数
        '///</summary>
        '<param name="source">変換元</param>
        '<param name="dest">変換先</param>
        '<returns>IPFiltering</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV60.Device.AdminSetting.Network.CIPFiltering) As DataObjectV60.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                '/// <summary>
                '/// 認知
                '/// </summary>
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended after any entries that dest's list already holds, in
                    ' source order; nothing is cleared first.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                '/// <summary>
                '/// 拒否
                '/// </summary>
                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next

                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim stDestinationList As New DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With stDestinationList

                ' Index is copied as stored rather than renumbered, so it equals the source value
                ' even if the range's position in the V60 list differs.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return stDestinationList
        End Function

    End Class
End Namespace
