' Converts IP filtering settings from the V511s device model to the V611 one. ConvertItem copies
' the enable flags of the admission and rejection rules. It also turns each of their address
' ranges into a new V611 range through ConvertList, which copies the index, start address and end
' address.
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports [Object] = DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace V511stoV611.Admin

    ''' <summary>
    ''' IPFilteringオブジェクトのデータ変換を行います。
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPFilteringオブジェクトのデータ変換を行います。
        ''' </summary>
        ''' <param name="source">IPFiltering(コンバート元)</param>
        ''' <param name="dest">IPFiltering(コンバート先)</param>
        ''' <returns>IPFiltering(コンバート先)</returns>
        Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As [Object].AdminSetting.Network.CIPFiltering) _
                                           As [Object].AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0
            ' Passing Nothing creates a fresh destination; otherwise the given object is filled in
            ' place. Because dest is ByRef, the caller's variable refers to the result either way.
            If dest Is Nothing Then
                dest = New [Object].AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to the destination's existing list, which is not
                        ' cleared first: a destination already holding 2 admission ranges ends
                        ' with 5 after 3 source ranges. An empty source list adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Rejection ranges follow the same append rule, independently of the
                        ' admission list.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' FilteringAddressRangeリストのデータ変換を行います。
        ''' </summary>
        ''' <param name="sourceList">データソース</param>
        ''' <returns>データ変換後のオブジェクト</returns>
        Public Shared Function ConvertList(ByVal sourceList As Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                              ) As [Object].AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Handles a single range and always returns a new object, so the result shares no
            ' range object with the source.
            Dim dest As New [Object].AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index

                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function
    End Class

End Namespace
