' Converts IP filtering settings from V612 to V515s. ConvertItem copies the enable flag and
' address ranges of both the admission and rejection lists, handing each range to ConvertList,
' which copies a single range.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network

Namespace V612toV515s.Admin

    Public Class CIPFiltering

        ''' <summary>
        '''  単一要素の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">出力先（省略可）</param>
        ''' <returns>出力先オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV515s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV515s.Device.AdminSetting.Network.CIPFiltering
            Dim intLoop As Integer = 0

            ' When dest is Nothing, a new object is created and written back through the ByRef
            ' parameter; an existing dest is filled in place and returned.
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                'Admission
                With .Admission
                    ' Ranges are appended, not replaced, so entries already in dest's
                    ' AddressRangeList stay ahead of the converted ones. An empty source list runs
                    ' the loop zero times, since Count - 1 is -1.
                    .IsEnable = source.Admission.IsEnable
                    'AddressRangeList
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                    Next
                End With
                'Rejection
                With .Rejection
                    ' The rejection list is handled the same way, independently of the admission
                    ' list.
                    .IsEnable = source.Rejection.IsEnable
                    'AddressRangeList
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                    Next
                End With
            End With
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV515s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new V515s range with Index, StartAddress and EndAddress copied
            ' unchanged. Addresses are not checked or reordered, so a start above the end passes
            ' through as given.
            Dim destList As New DataObjectV515s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class

End Namespace
