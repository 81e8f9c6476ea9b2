' Copies V32 IP filtering settings into the V422 object. ConvertItem sets the admission and
' rejection enable flags and passes each address range through ConvertList, which builds a new
' V422 range holding the same index, start address and end address.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V32toV422.Admin
    Public Class CIPFiltering
        ''' <summary>
        '''　変換を行います
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換後のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                                      ByRef dest As Device.AdminSetting.Network.CIPFiltering) _
                                                      As Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so a Nothing argument is replaced in the caller's variable by the new
            ' object, which is also returned.
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are added to dest's existing list in source order, so a dest that
                    ' already holds ranges keeps them and gets the converted ones after them. An
                    ' empty source list adds nothing.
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
        '''　変換を行います
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <returns>変換後のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                      As Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new range object, so dest never shares range objects with
            ' source.
            Dim ret As New Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With ret
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return ret
        End Function

    End Class
End Namespace
