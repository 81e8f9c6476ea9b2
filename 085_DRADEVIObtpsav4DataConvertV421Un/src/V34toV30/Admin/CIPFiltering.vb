' Copies IP filtering settings from V34 to V30 by hand, with no intermediate version. For both the
' admission and the rejection part it copies the enable flag and rebuilds each address range as a
' new V30 range.
Namespace V34toV30.Admin
    Public Class CIPFiltering

#Region "機器情報管理"

        ''' <summary>
        ''' IPアドレスフィルタリングを変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後(Nothingの場合、新規作成する)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so a V30 object created here when none is given also reaches the
            ' caller's variable.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            With dest

                ' ▼允許パラメータ
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' 項目数分ループ
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended with Add and the list is not cleared first, so any
                        ' ranges already in a passed-in dest stay ahead of the copied ones. An
                        ' empty source list runs the loop zero times.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                ' ▼拒否パラメータ
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' 項目数分ループ
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection ranges are appended the same way, in source order.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' IPアドレスフィルタリング終端アドレス情報を変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range gets its own new V30 object with Index, StartAddress and EndAddress
            ' copied, so the dest lists do not hold the source range objects.
            Dim dest As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
