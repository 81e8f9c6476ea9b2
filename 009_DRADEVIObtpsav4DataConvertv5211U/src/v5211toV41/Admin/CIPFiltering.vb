Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV41.Common

Namespace v5211toV41.Admin
    ''' <summary>CIPFilteringデータ変換クラス</summary>
    Public Class CIPFiltering


        ''' <summary>
        ''' IP/MAC変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0

            ' When dest is Nothing a new object is created; otherwise the given object is filled
            ' and returned. Its Admission and Rejection objects and their range lists must already
            ' exist.
            If dest Is Nothing Then dest = New DataObjectV41.Device.AdminSetting.Network.CIPFiltering()

            With dest
                '許可設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to the destination list in source order, so any
                        ' ranges a passed-in dest already held stay in front. An empty source list
                        ' adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                '拒否設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With

            End With 'dest

            Return dest
        End Function

        ''' <summary>
        ''' Listの情報をコピー
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With dest
                ' Index, start address and end address are copied unchanged into a new object, so
                ' each destination range is a separate object from its source range.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class

End Namespace
