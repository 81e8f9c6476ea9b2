' Converts the IP filtering setting from the V63 data object into the V72 one. The setting has an
' admission part and a rejection part, each with an enable flag and a list of address ranges.
' ConvertItem copies both enable flags and passes every range through ConvertList, which builds
' one new V72 range from the index, start address and end address.
Namespace V63toV72.Admin

    Public Class CIPFiltering

#Region "Public Methods"

        ''' <summary>
        ''' Convert　a object of Admission Address and Rejection Address.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' When dest is Nothing, a new object is made, and through ByRef it is handed back to
            ' the caller as well.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended after any that dest already holds, in source order.
                        ' An empty source list adds nothing.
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
        ''' Convert　a list of AddressRange
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            dest.Index = sourceList.Index
            dest.StartAddress = sourceList.StartAddress
            dest.EndAddress = sourceList.EndAddress
            Return dest
        End Function

#End Region

    End Class

End Namespace
