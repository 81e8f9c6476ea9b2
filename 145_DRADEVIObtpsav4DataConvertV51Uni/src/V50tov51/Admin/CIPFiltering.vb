' Copies the IP filtering settings of a 5.0 device object into a 5.1 one. ConvertItem treats the
' Admission and Rejection sides the same way: it copies the on/off flag and runs each address
' range through ConvertList. ConvertList builds a fresh 5.1 range from the 5.0 range's index and
' its start and end addresses. The 5.1 target may be passed in, or it is created when absent.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.CommonV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network

Namespace V50tov51.Admin

    ''' <summary>
    ''' IPFilteringの変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV51.Device.AdminSetting.Network.CIPFiltering) As DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            Dim counter As Integer = 0

            ' dest is ByRef, so when the caller passes Nothing, the caller's own variable ends up
            ' pointing at the new object, which is also returned.
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                '-----------
                '許可IPアドレスの設定
                '-----------
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    '開始アドレスから終了アドレスまでをコピー
                    For counter = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended rather than replacing the list, so ranges already in
                        ' a passed-in dest stay ahead of the copied ones, and converting twice
                        ' into the same dest doubles them.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(counter)))
                    Next
                End With

                '-----------
                '拒否IPアドレスの設定
                '-----------
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    '開始アドレスから終了アドレスまでをコピー
                    For counter = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(counter)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 開始アドレスから終了アドレスまでをコピー
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>DCommon.CFilteringAddressRange単一オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Network.Parameter.CFilteringAddressRange
            Dim result As New Network.Parameter.CFilteringAddressRange

            With result
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return result
        End Function

    End Class
End Namespace
