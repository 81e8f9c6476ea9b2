' Copies V32 IP filtering settings into a V611 object. ConvertItem sets the on/off flag of the
' admission side and the rejection side, and it appends each address range, converted by
' ConvertList, in source order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3

Namespace V32toV611.Admin
    ''' <summary>
    ''' IPフィルタリングの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering _
                                    , ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            ' One loop counter serves both range lists. Each loop runs 0 To Count - 1, so an empty
            ' source list adds nothing.
            Dim pcnt As Integer = 0

            ' A supplied dest has its range lists appended to, not cleared, so ranges it already
            ' holds stay ahead of the copied ones.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                ' 許可するIPアドレス
                With .Admission

                    ' ON/OFF
                    .IsEnable = source.Admission.IsEnable

                    ' 範囲設定桁リスト
                    For pcnt = 0 To source.Admission.AddressRangeList.Count - 1

                        ' Each range becomes a new V611 object, so the source and destination
                        ' lists share no range items.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(pcnt)))

                    Next pcnt

                End With

                ' 拒否するIPアドレスの設定
                With .Rejection

                    ' ON/OFF
                    .IsEnable = source.Rejection.IsEnable

                    ' 範囲指定リスト
                    For pcnt = 0 To source.Rejection.AddressRangeList.Count - 1

                        ' Rejection ranges are copied the same way and independently of the
                        ' admission list; nothing prevents one range from appearing in both lists.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(pcnt)))
                    Next pcnt
                End With
            End With
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' リスト一覧の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Index, StartAddress and EndAddress are copied as they are. Nothing checks that the
            ' start precedes the end or that the indexes are unique.
            ConvertList = New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With ConvertList

                ' シリアルNo
                .Index = source.Index

                ' スタートIPAddress
                .StartAddress = source.StartAddress

                ' エンドIPAddress
                .EndAddress = source.EndAddress
            End With
            Return ConvertList
        End Function
    End Class
End Namespace
