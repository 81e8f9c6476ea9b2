' Converts V4.2 IP address filtering settings to V5.0. ConvertItem copies the enable flag of the
' admission and rejection rules and appends a converted copy of each of their address ranges, and
' ConvertList builds each of those copies one range at a time.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V42toV50.Common

Namespace V42toV50.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリング設定　変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' When the caller passes Nothing, a new object is created and written back through the
            ' ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'Admission設定をセット
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to dest's existing list rather than replacing it, so
                        ' entries already on a passed-in dest stay ahead of the converted ones.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                'Rejection設定をセット
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            '出力オブジェクトを返す
            Return dest

        End Function

        ''' <summary>
        ''' IPアドレスフィルタリング設定一覧変換処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            Dim destList As New DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            With destList
                ' Index is copied from the source rather than renumbered, so each range keeps its
                ' V4.2 position value. The start and end addresses are copied unchanged.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            '生成したコレクションをかえす
            Return destList

        End Function

    End Class

End Namespace
