' Converts the v3 IP address filtering settings into the v4 ones. ConvertItem copies the enable
' switch of the admission and rejection sections. It then runs each address range of both sections
' through ConvertList, which builds a fresh v4 range from the index and the start and end
' addresses.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace V30toV611.Admin
Public Class CIPFiltering

#Region "Convert"

    ''' <summary>
    ''' データコンバート処理
    ''' </summary>
    ''' <param name="source">変換元情報格納IPアドレス制限設定(究極実機)データクラス</param>
    ''' <param name="dest">変換先情報格納IPアドレス制限設定クラス</param>
    ''' <returns>変換先CIPFiltering</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) _
        As v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0

        If dest Is Nothing Then
            dest = New v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest

            '   受信許可／拒否設定
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended in source order to the list already on dest. The list is not
                ' cleared first, so ranges a reused dest already holds stay ahead of the converted
                ' ones; an empty source list adds nothing.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                Next
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' リストアイテムのコンバート処理
    ''' </summary>
    ''' <param name="source">変換元情報格納アドレス範囲(究極実機)データクラス</param>
    ''' <returns>変換先CFilteringAddressRange</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' A new object is made for every range, so the two models never share range instances; the
        ' values are copied without checks or reordering.
        Dim dest As New v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
