' Converts V60 IP filtering settings to V30 by copying the enable flag and the address ranges of
' both the admission list and the rejection list. ConvertItem calls ConvertList once for each
' range.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV60
Imports DRADEVIO.bt.psa.v3

Namespace V60toV30.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim indexList As Integer = 0

            ' A Nothing dest is replaced with a new object, and because dest is ByRef, the
            ' caller's variable receives it too.
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' IP通信連可否設定
                ' <計画変更>
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended with Add and the list is not cleared first, so ranges
                    ' already in dest stay ahead of the converted ones. A Count of 0 skips the
                    ' loop.
                    For indexList = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(indexList)))
                    Next
                End With

                ' IP通信拒否設定
                ' <計画変更>
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' indexList is reused here; the For statement resets it to 0 for the rejection
                    ' list.
                    For indexList = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(indexList)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V30 range and copies Index, StartAddress and EndAddress from the source
        ''' exactly as given.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim DestList As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With DestList
                ' インデックス
                .Index = sourceList.Index
                ' スタートアドレス
                .StartAddress = sourceList.StartAddress
                ' エンドアドレス
                .EndAddress = sourceList.EndAddress
            End With

            Return DestList

        End Function

    End Class

End Namespace
