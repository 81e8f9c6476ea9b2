' Converts 6.1 IP filtering settings to 6.9 and treats the admission and rejection parts the same
' way. Each enable flag is copied, and each address range is rebuilt by ConvertList and appended
' in source order.
Namespace V61toV69.Admin
    Public Class CIPFiltering

#Region "Public Method"
        ''' <summary>
        ''' Convert IP Filtering to 6.9.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) _
        As DataObjectV69.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' When dest is given, its existing address ranges are kept and the converted ones are
            ' appended after them. With Nothing, a new object is created and stored back through
            ' the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' For an empty source list the upper bound is -1, so the loop body never runs.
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
        ''' Convert Address Rang List to 6.9.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new 6.9 object with Index, StartAddress and EndAddress copied
            ' unchanged.
            Dim dest As New DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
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
