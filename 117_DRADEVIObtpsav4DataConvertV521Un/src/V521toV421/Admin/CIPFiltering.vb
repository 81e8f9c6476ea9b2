' Converts IP filtering settings from V521 to V421. ConvertItem copies the enabled state of the
' admission and rejection settings and converts each of their address ranges through ConvertList,
' which copies the index, start address and end address of one range.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network

Namespace V521toV421.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V521.CIPFiltering, ByRef dest As V421.CIPFiltering) As V421.CIPFiltering

            Dim inti As Integer = 0

            ' When the caller passes an object, it is filled in place and also returned.
            If dest Is Nothing Then
                dest = New V421.CIPFiltering
            End If

            With dest
                With .Admission                                                                     '通信制限　可能とするアドレス
                    .IsEnable = source.Admission.IsEnable                                            '設定
                    ' Ranges are added after whatever the destination list already holds, because
                    ' the list is not cleared first. With an empty source list the upper bound is
                    ' -1 and nothing is added.
                    For inti = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(inti)))
                    Next inti
                End With
                With .Rejection                                                                     '通信制限　拒否するアドレス
                    .IsEnable = source.Rejection.IsEnable                                            '設定
                    For inti = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(inti)))
                    Next inti
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V521.Parameter.CFilteringAddressRange) As V421.Parameter.CFilteringAddressRange

            ' Each call builds a new range object, so the V421 list never holds the V521 range
            ' objects themselves.
            Dim Coll As New V421.Parameter.CFilteringAddressRange

            With Coll
                .Index = sourceList.Index                           'インデックス
                .StartAddress = sourceList.StartAddress             '先頭アドレス
                .EndAddress = sourceList.EndAddress                 '末尾アドレス
            End With

            Return Coll
        End Function

    End Class
End Namespace
