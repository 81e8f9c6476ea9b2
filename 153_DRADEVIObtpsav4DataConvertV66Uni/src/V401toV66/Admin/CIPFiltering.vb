' Converts IP filtering settings from the V401 data objects into the V66 data objects. ConvertItem
' copies the enable flag of the admission and rejection sections. It then appends each address
' range from the source, converted one at a time through ConvertList, onto the destination's lists
' in source order.
Imports System
Imports BTv4 = DRADEVIO.bt.psa.v4

Namespace V401toV66.Admin
    ''' <summary>
    ''' IPフィルタリング設定 変換クラス(V4.01用)
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' IPフィルタリング設定 1要素
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BTv4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering, ByRef dest As BTv4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As BTv4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A Nothing destination gets a new object. A given destination keeps any ranges it
            ' already holds, because the loops below only append.
            If dest Is Nothing Then dest = New BTv4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering

            With dest
                '許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' A source list with no ranges leaves the loop body unrun, and only IsEnable
                    ' is copied.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With

                '拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress into a new V66 range object; the source range
        ''' is left unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As BTv4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As BTv4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destData As New BTv4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destData
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destData
        End Function
    End Class

End Namespace
