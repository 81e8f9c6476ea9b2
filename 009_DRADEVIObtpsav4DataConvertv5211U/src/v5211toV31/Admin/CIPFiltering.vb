' Converts a V5211 IP filtering setting into its V31 form. This covers the enable flags and the
' address ranges of both the admission and rejection sides. ConvertItem fills a given or newly
' created destination, and ConvertList converts each single address range for it.
Imports tV31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace v5211toV31.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(source,ref dest)]
        ''' V30[VbDoc(source,ref dest)]
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As tV31.Device.AdminSetting.Network.CIPFiltering) As tV31.Device.AdminSetting.Network.CIPFiltering
            Dim intLoop As Integer = 0
            ' dest is ByRef, so a caller that passes a Nothing variable receives the new object in
            ' that variable as well as in the return value.
            If dest Is Nothing Then
                'destがNothingだったら、生成する
                dest = New tV31.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                ' 許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after anything the destination list already holds and
                    ' are never cleared first. Converting into the same dest twice therefore
                    ' doubles the entries, and an empty source list adds nothing.
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList((source.Admission.AddressRangeList.Item(intLoop))))
                    Next
                End With
                ' 拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection side is handled the same way as admission, independently, and
                    ' each side keeps its source order.
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList((source.Rejection.AddressRangeList.Item(intLoop))))
                    Next
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(sourceList)]
        ''' V30[VbDoc(sourceList)]
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As tV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Always builds a new V31 range, copying only Index, StartAddress and EndAddress from
            ' the single source range it receives.
            Dim destList As tV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                New tV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
