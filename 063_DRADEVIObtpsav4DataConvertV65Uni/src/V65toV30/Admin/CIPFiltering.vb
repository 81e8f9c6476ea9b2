' Converts V65 IPv4 address filtering settings to V30 by copying the enable flag and the address
' ranges of both the admission and rejection lists. Each range is rebuilt field by field.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3
Namespace V65toV30.Admin
    ''' <summary>
    ''' IPv4アドレスフィルタリングコンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPv4アドレスフィルタリング コンバート(個別元)
        ''' </summary>
        ''' <param name="source">コンバート元オブジェクト</param>
        ''' <param name="dest">コンバート先オブジェクト</param>
        ''' <returns>コンバート先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                              ) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            'なぜか37WでVersionを取得していない
            'SmartSDKでもVersionをみる設計のため、37、3.1ではVersionなし

            Dim lCounter As Integer = 0
            ' Because dest is ByRef, a newly created object here also becomes the caller's
            ' variable.
            If (dest Is Nothing) Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            End If

            'Admission

            With dest.Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended to the existing list, so entries already in dest stay in
                ' front. An empty source list gives 0 To -1, and the loop does not run. For
                ' example, two source ranges add entries at lCounter 0 and 1.
                For lCounter = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(lCounter)))
                Next

            End With

            'Rejection

            With dest.Rejection
                .IsEnable = source.Rejection.IsEnable
                ' Rejection ranges are handled exactly like admission ranges, with lCounter
                ' starting again from zero.
                For lCounter = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(lCounter)))
                Next

            End With

            ' The returned object is the same one that the caller's dest now refers to.
            Return dest
        End Function
#Region "コレクション変換処理"

        ''' <summary>
        ''' IPv4アドレス範囲リスト　コンバート
        ''' </summary>
        ''' <param name="sourceList">コンバート元コレクION</param>
        ''' <returns>コンバート先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new V30 range receives only the Index, StartAddress and EndAddress values of the
            ' source range.
            Dim destList As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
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
