' Copies IP filtering settings, which have an admission part and a rejection part, each with an
' enable flag and a list of address ranges. ConvertItem writes onto the given dest, or a new one
' when dest is Nothing. It calls ConvertList once per range to make a separate copy holding Index,
' StartAddress and EndAddress.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV421.Admin
Public Class CIPFiltering

#Region "メンバー関数"

    '============================================================================================'
    '概要：機能項目変換
    '機能：
    '引数：機能項目
    '戻値：変換後の機能項目
    '備考：
    '============================================================================================'
    Public Shared Function ConvertItem( _
                  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering _
        , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering _
        ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        'デフォルトメソッドで定義されていない動的な変数で取り扱いたいのかわからないので・・・
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
        ' Ranges are appended to dest's existing lists, which are never cleared, so a dest that
        ' already holds ranges keeps them and gets the source's after them. For example, 2
        ' existing and 3 source admission ranges give 5.
        With dest
            'Device.AdminSetting.Network.Parameter
            .Admission.IsEnable = source.Admission.IsEnable
            ' For an empty source list the loop runs zero times and leaves dest's list unchanged.
            For i = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                .Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
            Next

            'Device.AdminSetting.Network.Parameter
            .Rejection.IsEnable = source.Rejection.IsEnable
            For i = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                .Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
            Next
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Despite its parameter name, takes a single range and returns a new range object, so dest's
    ''' lists never share range instances with the source's lists.
    ''' </summary>
    Public Shared Function ConvertList( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function

#End Region

End Class
End Namespace
