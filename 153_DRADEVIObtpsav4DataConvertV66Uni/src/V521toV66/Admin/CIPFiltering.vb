' Copies IP filtering settings from the V521 network admin data into the V66 form. ConvertItem
' sets the enable flag of both the admission and the rejection rules and passes each of their
' address ranges through ConvertList. ConvertList builds a new V66 range holding the same index,
' start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network

Namespace V521toV66.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Network.CIPFiltering, _
                                 ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) _
                                 As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer
            ' A Nothing dest is replaced by a new object and handed back through the ByRef
            ' parameter. Admission and Rejection are used as found, so dest must already hold
            ' them.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so a dest that already had ranges ends up
                    ' with the old ones followed by the converted ones. An empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' コレクションオブジェクトをコピー
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                    ByVal sourceList As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                 As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite its name, sourceList is a single range, and each call returns a new object,
            ' so the result never is the source instance.
            Dim intRet As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With intRet
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return intRet
        End Function
    End Class
End Namespace
