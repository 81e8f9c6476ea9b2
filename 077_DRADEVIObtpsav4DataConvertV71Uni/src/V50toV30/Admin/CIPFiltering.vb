' Copies an IP filtering setting from V50 to V30 objects. ConvertItem copies the enable flag of
' the admission block and of the rejection block, and converts each of their address ranges
' through ConvertList. ConvertList makes a new V30 range for every call and copies Index,
' StartAddress and EndAddress unchanged.
Namespace V50toV30.Admin
    Public Class CIPFiltering

        ''' <summary>
        '''   Convert the IP filtering setting
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0
            ' When the caller passes Nothing, a new object is created, and because dest is ByRef
            ' the caller's variable receives it too.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever the destination list already holds; for
                    ' example, 2 existing and 3 source ranges leave 5. An empty source list gives
                    ' For 0 To -1, so the loop does not run.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges are appended in the same way, in source order, after any
                    ' ranges the rejection list already holds.
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        '''   Convert the address range
        ''' </summary>
        ''' <param name = "sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Handles one range per call, and the returned object is newly created, so the V30
            ' range is a separate object from the V50 range.
            Return New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {
                .Index = sourceList.Index,
                .StartAddress = sourceList.StartAddress,
                .EndAddress = sourceList.EndAddress}
        End Function

    End Class
End Namespace
