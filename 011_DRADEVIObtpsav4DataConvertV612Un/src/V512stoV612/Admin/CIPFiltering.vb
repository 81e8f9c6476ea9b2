' Copies IP address filtering settings from the V512s admin data objects to the V612 ones.
' ConvertItem creates the destination when it is Nothing and sets the enabled flag of both the
' admission and the rejection settings. It converts each of their source address ranges through
' ConvertList, which builds a new range object with the same index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.Parameter

Namespace V512stoV612.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' 単体クラスのMove(すでに格納先のインスタンスが生成されており、ただコピーする場合)
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス(既に生成されているクラスの場合)</param>
        ''' <returns>変換先クラス</returns>
        Public Overloads Shared Function ConvertItem(source As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            'インスタンスが生成されていない場合は生成
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'IPFilteringAdmit:IPアドレスフィルタリング設定(許可)
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the destination list rather than replacing it, so
                    ' entries already in dest stay, and converting into the same dest twice adds
                    ' them twice. Example: three source ranges into an empty list give three
                    ' entries; an empty source list adds none. The rejection list below follows
                    ' the same rule.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                'IPFilteringReject:IPアドレスフィルタリング設定(拒否)
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <param name="sourceList">変換元クラス</param>
        Public Overloads Shared Function ConvertList(sourceList As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range object is created on every call, so the destination never shares range
            ' objects with the source.
            Dim dest As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            'アクセス制限IPアドレス
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
