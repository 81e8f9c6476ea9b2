' Converts V422 IP-filtering settings into V72, covering the admission and rejection sides.
' ConvertItem copies each side's enable flag and appends every address range, converting each one
' through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network

Namespace V422toV72.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 単品変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
           ByVal source As DataObjectV422.Device.AdminSetting.Network.CIPFiltering, _
           ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) _
           As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A dest passed in is filled in place; when it is Nothing, the new instance is also
            ' returned through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission

                    .IsEnable = _
                        source.Admission.IsEnable

                    ' Ranges are appended, not replaced, so a dest that already holds ranges ends
                    ' up with its old ones followed by the converted ones; an empty source list
                    ' runs the loop zero times.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))

                    Next
                End With
                With .Rejection

                    .IsEnable = _
                        source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))

                    Next
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' リスト
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Index, StartAddress and EndAddress are copied as they are, with no check on their
            ' order or format.
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With _
                   {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}
        End Function

    End Class
End Namespace
