' Converts v34 IP filtering settings into v74. ConvertItem copies the enable flags of the
' admission and rejection settings. It converts each address range with ConvertList and appends
' the result to the matching dest list.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Imports v74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports v34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V34toV74.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v34.Device.AdminSetting.Network.CIPFiltering, _
                                       Optional ByRef dest As v74.Network.CIPFiltering = Nothing) As v74.Network.CIPFiltering

        ' 追加インスタンス
        If dest Is Nothing Then
            dest = New v74.Network.CIPFiltering
        End If
        'ver3.2で追加されたオブジェクト（なし）

        'ver4.0で追加されたオブジェクト
        Dim i4 As Integer

        ''1.接続許可
        ''Ver4.0で追加されたオブジェクト
        Dim s1 As CAdmission = dest.Admission
        'Ver4.1で追加を受けて、Enableが非表示。
        s1.IsEnable = source.Admission.IsEnable

        ' Ranges are appended, not replaced, so converted ranges follow any ranges dest already
        ' holds. Source order is kept, and an empty source list adds nothing.
        For i4 = 0 To source.Admission.AddressRangeList.Count - 1
            s1.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i4)))
        Next

        ''2.接続拒否
        ''Ver4.0で追加されたオブジェクト
        Dim s2 As CRejection = dest.Rejection
        'Ver4.1で追加を受けて、Enableが非表示。
        s2.IsEnable = source.Rejection.IsEnable

        For i4 = 0 To source.Rejection.AddressRangeList.Count - 1
            s2.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i4)))
        Next

        Return dest

    End Function

    ''ver4.0で追加されたオブジェクト
    Public Shared Function ConvertList(ByVal source As v34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                       As v74.Network.Parameter.CFilteringAddressRange

        ' Addresses are copied as strings, so both IPv4 and IPv6 forms pass through unchanged.
        ' Index is carried over as is.
        Dim dest As New v74.Network.Parameter.CFilteringAddressRange '■IPアドレス制限　一覧設定（接続許可）
        With dest
            .Index = source.Index

            'IPv6対応の文字列対応
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With

        Return dest

    End Function
End Class
End Namespace
