' Converts a V53 IP filtering setting into its V41 form, which has an admission part and a
' rejection part, each with an enable flag and a list of address ranges. ConvertItem copies each
' enable flag and passes every range to ConvertList, which builds a new V41 range with the same
' index, start address and end address. Ranges are appended to the destination lists rather than
' swapped in, so a dest that already holds ranges keeps them ahead of the copied ones.
Namespace V53toV41.Admin

    ''' <summary>
    ''' 管理設定 - ネットワーク設定 - IPフィルターを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

#Region "メソッド"
        ''' <summary>
        ''' IPフィルタリングのコンバート
        ''' </summary>
        ''' <param name="source">DataObjectV53クラス</param>
        ''' <param name="dest">DataObjectV41クラス</param>
        ''' <returns>DataObjectV41クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0


            ' When dest is Nothing a new object is created and handed back through the ByRef
            ' parameter as well as returned. The Admission and Rejection objects and their lists
            ' are used as dest already holds them.
            If dest Is Nothing Then

                dest = New DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            End If

            With dest
                '*************************************************
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ''********************************************************
                    ''ListCIPFilteringAddressRangeに項目ををコピーする
                    ''********************************************************
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ''********************************************************
                    ''ListCIPFilteringAddressRangeに項目ををコピーする
                    ''********************************************************
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
                '********************************************************
            End With

            Return dest
        End Function

        ''' <summary>
        ''' IParametsに格納されているListクラスをコピーする
        ''' </summary>
        ''' <param name="sourceList">ListCIPFilteringAddressRangeクラス</param>
        ''' <returns>CIPFilteringAddressRangeクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new V41 range, so the result shares no object with the source.
            Dim dest As New DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
