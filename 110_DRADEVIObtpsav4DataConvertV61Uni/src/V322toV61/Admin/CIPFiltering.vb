' Converts the V3.22 IP filtering settings into the V61 object. It copies each block's enable flag
' and turns every address range into a new V61 range through ConvertList.
Namespace V322toV61.Admin
    ''' <summary>
    ''' V3.22=>V6.9
    ''' AdminSetting.Network.IPFiltering コンバートクラス
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' コンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバートされたオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering _
                                           ) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            'インスタンス生成
            If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering

            ' Ranges are appended to dest's Admission and Rejection lists without clearing them,
            ' so a dest that already holds ranges keeps them ahead of the new ones. Both lists
            ' must already exist on dest.
            With dest
                ' AdmissionブロックのコンバートAdmission.AddressRangeList etc.
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges keep their source order, and an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                ' RejectionブロックのコンバートRejection.AddressRangeList etc.
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' FilteringAddressRange構造体のコンバート用内部関数
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        Public Shared Function ConvertList(ByVal source _
            As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call builds a separate range object, copying Index, StartAddress and EndAddress
            ' unchanged.
            Dim dest As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
