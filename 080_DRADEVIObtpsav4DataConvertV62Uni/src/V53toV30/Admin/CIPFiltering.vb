' Converts IP filtering settings from the V53 (Unity) network admin model to the V30 model by
' copying fields directly. ConvertItem copies the enable flag of the admission and rejection
' sections and converts each of their address ranges through ConvertList, which copies one range
' into a new V30 object.
Imports VerV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports VerV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports VerV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports VerV53Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V53toV30.Admin
Public Class CIPFiltering
#Region "<< コレクション作成/コレクション統合/アイテム間変換 >>"

    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V30 ) に変換する
    '//  返り値    : VerV30.CIPFiltering 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function ConvertItem(ByVal source As VerV53.CIPFiltering, ByRef dest As VerV30.CIPFiltering) As VerV30.CIPFiltering

        Dim lngIndex As Integer = 0

        ' dest is ByRef, so when the caller passes Nothing the newly created object is written
        ' back to the caller's variable as well as returned.
        If dest Is Nothing Then dest = New VerV30.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced, so entries already in dest's list stay and
                ' source order is kept. An empty source list makes the loop run 0 To -1, so it
                ' does nothing.
                For lngIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(lngIndex)))
                Next lngIndex
            End With
            ' The rejection section is handled exactly like admission, with its own enable flag
            ' and range list.
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For lngIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(lngIndex)))
                Next lngIndex
            End With
        End With

        Return dest
    End Function

    '//*************************************************************************************
    '//  機能      : コレクションから１つの dest オブジェクトに値を設定する
    '//  返り値    : VerV30Param.CFilteringAddressRange
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function ConvertList(ByVal sourceList As VerV53Param.CFilteringAddressRange) As VerV30Param.CFilteringAddressRange

        ' Each call returns a new V30 range, so dest lists never hold the V53 range objects
        ' themselves.
        Dim destItem As New VerV30Param.CFilteringAddressRange

        With destItem
            .Index = sourceList.Index                           ' インデックス
            .StartAddress = sourceList.StartAddress             ' 開始アドレス
            .EndAddress = sourceList.EndAddress                 ' 終了アドレス
        End With
        Return destItem
    End Function


#End Region

End Class
End Namespace
