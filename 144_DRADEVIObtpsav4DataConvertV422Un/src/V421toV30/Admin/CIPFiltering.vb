' Copies IP filtering settings from V421 to V30 directly, field by field, with no intermediate
' model. ConvertItem fills the admission and rejection sections of the destination. For each
' address range it calls ConvertList, which builds a new V30 range from the source's index, start
' address and end address.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V421toV30.Admin
    Public Class CIPFiltering
#Region "Public Method"

        Public Shared Function ConvertItem(ByVal source As V421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V30.Device.AdminSetting.Network.CIPFiltering) As V30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so when the caller passes Nothing, the new object created here also
            ' ends up in the caller's variable.
            If (dest Is Nothing) Then dest = New V30.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, never cleared first. A dest that already holds 2
                    ' admission ranges ends up with 5 after a source with 3. An empty source list
                    ' skips the loop, since Count - 1 is -1.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection ranges follow the same append rule as the admission ranges.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            ConvertItem = dest
        End Function 'ConvertItem

        Public Shared Function ConvertList(ByVal sourceList As V421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new V30 range object, so dest never holds the V421 range objects
            ' themselves.
            Dim reObj As New V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With reObj
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            ConvertList = reObj
        End Function 'ConvertList

#End Region
    End Class
End Namespace
