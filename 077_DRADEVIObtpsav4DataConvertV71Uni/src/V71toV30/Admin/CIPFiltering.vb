' Converts V7.1 IP filtering settings to V3.0 by copying the enable flag and address ranges of the
' admission filter and then of the rejection filter. ConvertItem builds each V3.0 range through
' ConvertList, which copies index, start and end address.
Option Strict On
Option Explicit On

Namespace V71toV30.Admin
    ''' <summary>
    ''' IPフィルタリング情報
    ''' </summary>
    Public Class CIPFiltering

#Region "単一項目"
        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元（V7.1）</param>
        ''' <param name="dest">変換先（V3.0）</param>
        ''' <returns>変換先を返す</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
            As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A Nothing dest is replaced by a new object, and because dest is ByRef the caller's
            ' variable then refers to it too.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                '----フィルタ（許可）----
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not replaced, so a dest that already holds ranges
                        ' keeps them, followed by the converted ones. An empty source list adds
                        ' nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                '----フィルタ（拒否）----
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        'IPアドレスの範囲
        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new V3.0 range with Index, StartAddress and EndAddress copied
            ' unchanged from the V7.1 range.
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            destList.Index = sourceList.Index
            destList.StartAddress = sourceList.StartAddress
            destList.EndAddress = sourceList.EndAddress

            Return destList
        End Function

#End Region


    End Class

End Namespace
