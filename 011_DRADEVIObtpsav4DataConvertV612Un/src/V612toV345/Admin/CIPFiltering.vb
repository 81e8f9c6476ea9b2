' Copies V612 IP filtering settings onto a V345 object, giving the admit and reject sections their
' enable flags and rebuilt lists of address ranges. ConvertItem works on a supplied object or a
' new one and calls ConvertList once per range, which turns that single range into a new V345
' range object.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612


Namespace V612toV345.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング送信制限の新規データの移送時または移送先コレクションの上書き(V612→V345)
        ''' </summary>
        ''' <param name="source">移送元データ</param>
        ''' <param name="dest">移送先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
        ByVal source As V612.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As V345.Device.AdminSetting.Network.CIPFiltering) _
            As V345.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer

            ' A Nothing dest is replaced by a new object, which the caller also receives through
            ' ByRef. A dest that is not Nothing is modified in place and returned.
            If dest Is Nothing Then dest = New V345.Device.AdminSetting.Network.CIPFiltering

            With dest
                '受信許可アドレス
                With .Admission
                    ' The sections are written through, so dest must already hold its Admission
                    ' and Rejection objects and their lists.
                    .IsEnable = source.Admission.IsEnable

                    .AddressRangeList.Clear()
                    ' Ranges are appended by position, so the dest list follows the source order.
                    ' Each one is a newly converted object.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1

                        ' Entries already in dest's list are removed first, so converting onto a
                        ' filled dest replaces its ranges. An empty source list leaves it empty.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                '受信拒否アドレス
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable


                    .AddressRangeList.Clear()
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1

                        ' The reject list follows the same rule: existing entries are replaced
                        ' by the source ranges.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))

                    Next

                End With


            End With

            Return dest

        End Function

        ''' <summary>
        ''' IPフィルタリング送信コレクションの新規データの移送時または移送先コレクションの上書き(V612→V345)
        ''' </summary>
        ''' <param name="sourceList">移送元データ</param>
        ''' <returns>移送先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
        ByVal sourceList As V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As V345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim dest As V345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new object is created on every call, so the dest lists never share range objects
            ' with the source.
            dest = New V345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                ' Index, start and end are copied unchanged, with no check of the address format
                ' or of whether start comes before end.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest

        End Function


    End Class
End Namespace
