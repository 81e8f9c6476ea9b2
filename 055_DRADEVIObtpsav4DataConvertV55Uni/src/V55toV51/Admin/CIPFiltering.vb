' Converts IP filtering settings from V55 to V51 by copying the enable flag of the admission and
' rejection rules and rebuilding each of their address ranges through ConvertList.
Namespace V55toV51.Admin
    ''' <summary>
    ''' クラス変換抽象クラス
    ''' </summary>
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' Passing Nothing yields a new object, which is returned and also stored through the
            ' ByRef parameter.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                'Admission設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any already in dest's list, and that list is not
                    ' created here, so an existing dest must already hold an AddressRangeList. An
                    ' empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                'Rejection設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' リスト〜DataObject変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前（情報）</param>
        ''' <returns>DataObject</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes one range and returns a new V51 range carrying its Index, StartAddress and
            ' EndAddress, so each admission and rejection range gets its own object.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class

End Namespace
