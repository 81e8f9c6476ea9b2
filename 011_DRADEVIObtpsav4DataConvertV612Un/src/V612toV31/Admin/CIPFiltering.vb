' Converts v4 IP filtering settings into the v3 object. ConvertItem copies the enable flag of the
' admission and rejection sections and builds each of their address ranges through ConvertList.
' ConvertList copies Index, StartAddress and EndAddress into a new range object.
Namespace V612toV31.Admin
    Public Class CIPFiltering

        '====================================================================
        '   機能：CIPFilteringを変換する
        ' 引数：
        '       source    変換元のデータ（データオブジェクト）
        '       dest      変換先のデータ（データオブジェクト）
        '   戻値：  変換先のデータ（データオブジェクト）
        ' 機能説明：IPFilteringを変換する
        '====================================================================
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0


            ' A new object is created when dest is Nothing, and because dest is ByRef, the
            ' caller's variable receives it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are appended to whatever dest already holds, so a dest that
                    ' already has ranges keeps them alongside the new ones. An empty source list
                    ' adds nothing.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges follow the same append rule as Admission, in source order.
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
                    Next
                End With


            End With
            Return dest
        End Function
        '--------------------------------------------------------------------
        '   機能：該当のListを変換する
        ' 引数：
        '       sourceList     変換元のデータ（データオブジェクト）
        ' 戻値：変換後のデータ（データオブジェクト）
        ' 機能説明：該当のListを変換する
        '--------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range object, and the addresses are copied as given, without
            ' conversion.
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            '================================
            '   項目の移送[スカラー項目]
            '================================
            With dest
                'No
                .Index = sourceList.Index

                'Start IP Address
                .StartAddress = sourceList.StartAddress

                'End IP Address
                .EndAddress = sourceList.EndAddress

            End With

            Return dest
        End Function

    End Class
End Namespace
