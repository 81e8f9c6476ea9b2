' Copies IP filtering settings from the V612 network admin object into a V60 one. ConvertItem
' fills the admission and rejection sides, each with its enable flag and address ranges. It calls
' ConvertList to turn every range into a new V60 range object.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Imports DefDataObj60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network
Imports DefDataObj = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network

Namespace V612toV60.Admin

Public Class CIPFiltering

#Region "Public Method(メソッド)ー[Public Function]ー"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CIPFiltering 型オブジェクトを元に、指定されたデータ構造のCIPFiltering 型オブジェクトを返す
    ''' </summary>
    ''' <param name="source">[IN]変換元のCIPFiltering 型オブジェクト</param>
    ''' <param name="dest">[IN/OUT]変換先のCIPFiltering型オブジェクト</param>
    ''' <returns>変換先のCIPFiltering 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DefDataObj.CIPFiltering, ByRef dest As DefDataObj60.CIPFiltering) As DefDataObj60.CIPFiltering
        Dim ii As Integer = 0

        '-- 戻り値がNothingの場合には生成しておく。
        If (dest Is Nothing) Then
            ' Because dest is ByRef, the created object reaches the caller's variable as well as
            ' the return value.
            dest = New DefDataObj60.CIPFiltering
        End If

        With dest

            '------------------------------------------------------------
            '-- 追加 / 置き換え

            With .Admission
                '-- 利用を許可する
                .IsEnable = source.Admission.IsEnable
                'Add (IP Address)
                For ii = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                    ' Ranges are appended with Add, so a supplied dest that already holds ranges
                    ' keeps them and gains the source ranges after them. An empty source list adds
                    ' nothing.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(ii)))
                Next
            End With

            With .Rejection
                '-- 利用を拒否する
                .IsEnable = source.Rejection.IsEnable
                'Add (IP Address)
                For ii = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                    ' The rejection side follows the same append-in-order rule as the admission
                    ' side.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(ii)))
                Next
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V60 range whose Index, StartAddress and EndAddress are copied unchanged from
    ''' the source range.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DefDataObj.Parameter.CFilteringAddressRange) As DefDataObj60.Parameter.CFilteringAddressRange
        Dim destList As New DefDataObj60.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return (destList)
    End Function


#End Region

End Class
End Namespace
