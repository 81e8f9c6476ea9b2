' Copies the IP filtering network settings from the v5.0 object model into the v3.0 model.
' ConvertItem fills the permit (Admission) and deny (Rejection) sides and calls ConvertList once
' for each address range on either side.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V50toV30.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is created only when the caller passes Nothing; otherwise the caller's object is
        ''' filled in place. Converted ranges are appended with Add, so ranges already in dest stay,
        ''' and a second call on the same dest adds the same ranges again. A source list of 3 ranges
        ''' runs the loop for indexes 0 to 2, while an empty list gives 0 To -1 and adds nothing.
        ''' </summary>
        Public Shared Function ConvertItem _
        (
              ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering _
            , ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
        ) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim intCounter As Integer = 0

            ' destがNothingならば
            ' 呼び元変数に返す型のnewをする
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' IP アドレス 許可 / 拒否 の 許可に関するネットワーク設定
                With .Admission()
                    ' 許可設定の有効 / 無効
                    .IsEnable = source.Admission.IsEnable

                    ' IPフィルタリング追加設定
                    For intCounter = 0 To (source.Admission.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCounter)))
                    Next

                End With

                ' IP アドレス 許可 / 拒否 の 拒否に関するネットワーク設定
                With .Rejection()
                    ' 拒否設定の有効 / 無効
                    .IsEnable = source.Rejection.IsEnable

                    ' IPフィルタリング追加設定
                    For intCounter = 0 To (source.Rejection.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCounter)))
                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts one address range, despite the name, into a new v3.0 object. The index and the
        ''' start and end addresses are copied as they are.
        ''' </summary>
        Public Shared Function ConvertList _
        ( _
              ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
        ) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            destList = New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class
End Namespace
