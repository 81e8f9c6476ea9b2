' Converts v3.1 IP address connection restriction settings into the v5.0 form by copying the
' admission and rejection enable flags and rebuilding each address range through ConvertList.
Imports v3O31Dev = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports v4O50Dev = DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V31toV50.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' IPアドレス接続規制情報の項目をコピー
    ''' </summary>
    ''' <param name="source">IPアドレス接続規制情報</param>
    ''' <param name="dest">IPアドレス接続規制情報</param>
    ''' <returns>弊インスタンス</returns>
    Public Shared Function ConvertItem(ByVal source As v3O31Dev.AdminSetting.Network.CIPFiltering, ByRef dest As v4O50Dev.AdminSetting.Network.CIPFiltering) As v4O50Dev.AdminSetting.Network.CIPFiltering

        'ADD START 2013/02/12 INDEX
        Dim intLoop As Integer = 0
        'ADD END 2013/02/12 INDEX
        If dest Is Nothing Then dest = New v4O50Dev.AdminSetting.Network.CIPFiltering()
        ' When dest is Nothing, a new object is created and handed back to the caller through
        ' ByRef. An existing dest keeps whatever ranges its lists already hold, because converted
        ' ranges are appended rather than substituted.
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
'MOD START 2013/02/12 INDEX
                For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are added in source index order, an empty source list adds nothing,
                    ' and each element becomes a new v5.0 range.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                Next
'MOD END 2013/02/12 INDEX
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
'MOD START 2013/02/12 INDEX
                For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' The rejection list is filled the same way, independently of the admission
                    ' list.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                Next
'MOD END 2013/02/12 INDEX
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CFilteringAddressRangeインスタンスを生成し返す
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>制限範囲</returns>
    Public Shared Function ConvertList(ByVal source As v3O31Dev.AdminSetting.Network.Parameter.CFilteringAddressRange _
                        ) As v4O50Dev.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' A new range is made on each call, copying Index and the start and end addresses without
        ' validating them.
        Dim dest As New v4O50Dev.AdminSetting.Network.Parameter.CFilteringAddressRange()
        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return dest
    End Function

End Class
End Namespace
