' Copies V421 IP filtering settings into a V5211 object: the enable flag and the address ranges of
' both the admission list and the rejection list. ConvertItem fills a given destination, or
' creates one when dest is Nothing, and builds each range through ConvertList.
Namespace V421tov5211.Admin
    ''-------------------------------------------------------------------------
    ''
    ''	部分変換クラス：
    ''	CIPFilteringクラスを変換する
    ''
    Public Class CIPFiltering

        ''-------------------------------------------------------------------------
        ''	項目を変換する
        ''
        ''	param[in]	source					変換元項目
        ''	return		dest					変換先項目
        ''-------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim li As Integer = 0

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' 接続許可設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended after any already in the destination list, keeping
                    ' source order. A source list with Count 0 adds nothing, because the loop then
                    ' runs from 0 to -1.
                    For li = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(li)))
                    Next li

                End With

                ' 接続拒否設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For li = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(li)))
                    Next li
                End With
            End With


            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V5211 range from one V421 range and copies Index unchanged, so the
        ''' destination keeps the source's numbering instead of renumbering by list position.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
