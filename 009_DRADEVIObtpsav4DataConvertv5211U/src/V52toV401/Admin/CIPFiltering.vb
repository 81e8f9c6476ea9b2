' Converts IP filtering settings, made of an admission list and a rejection list of address
' ranges, each list with its own enable flag. ConvertItem fills a destination object, creating one
' when the caller passes Nothing, and hands every source range to ConvertList. ConvertList builds
' a new range object with the same Index, start address and end address. Ranges are appended in
' source order, so both lists keep their order and Index values unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V52toV401.Admin
    ''' <summary>
    ''' [v4->v5]CIPFilteringUnvコレクション設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' [v4->v5]CIPFilteringUnv設定変換関数
        ''' </summary>
        ''' <param name="source">変換元リスト（v4）</param>
        ''' <param name="dest">変換先リスト（v5）</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As Device.AdminSetting.Network.CIPFiltering) As Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' Because dest is ByRef, a newly created object also reaches the caller's variable, in
            ' addition to being returned.
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '[Admission]
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any already present in dest's list, which is not
                    ' cleared first; an empty source list leaves the destination list as it was.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        'AdmissionとRejectionのコレクションは統一されているので
                        'Rejectionのは使わない
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                '[Rejection]
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        'AdmissionとRejectionのコレクションは統一されているので
                        'Rejectionのは使わない
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' [v4->v5]CIPFilteringUnv変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元（v4）</param>
        ''' <returns>変換先（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                As Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new range object is built on every call, so source and destination entries are
            ' never the same instance; addresses are copied as stored, without validation.
            Dim destList As New Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function
    End Class
End Namespace
