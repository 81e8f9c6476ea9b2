' Converts IP filtering settings from V51 to V55. The admission and rejection sections are handled
' the same way: the enable flag is copied, and each address range is converted by ConvertList and
' appended to the matching V55 list. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network
Imports Conv = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V51toV55.Common


Namespace V51toV55.Admin
    Public Class CIPFiltering
        ''' <summary>
        '''  Convert DataObj([10935])をconvert(V51toV55) DataObj([11934])へ
        ''' </summary>
        ''' <param name="source">旧IPフィルタリング設定[10935]</param>
        ''' <param name="dest">新IPフィルタリング設定[11934]</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering,
                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' Because dest is ByRef, passing Nothing gives the caller a new settings object.
            ' Otherwise the existing one is filled in place.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering

            With dest
                '接続許可  Acmission
                With .Admission
                    '接続許可設定[10937]
                    .IsEnable = source.Admission.IsEnable
                    '接続許可アドレス範囲1[10938]
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to whatever dest's list already holds. Calling this
                        ' again on a filled dest adds a second copy instead of replacing the
                        ' first, and source order is kept.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                '接続拒否  Rejection
                With .Rejection
                    '接続拒否設定
                    .IsEnable = source.Rejection.IsEnable
                    '接続拒否アドレス範囲
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection list follows the same rule, and an empty source list
                        ' leaves the V55 list unchanged.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 接続許可・接続拒否のListのconvert
        ''' </summary>
        ''' <param name="sourceList">(V51)</param>
        ''' <returns>(V55)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new V55 range is built for each entry. The index is copied together with both end
            ' addresses, which are taken as given with no check that start is at most end.
            Dim retData As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With retData
                .Index = sourceList.Index
                '接続許可アドレス範囲1-開始アドレス[10942]
                .StartAddress = sourceList.StartAddress
                '接続許可アドレス範囲1-終了アドレス[10943]
                .EndAddress = sourceList.EndAddress
            End With
            Return retData
        End Function
    End Class
End Namespace
