' Copies V42 IP filtering settings into V30 objects. ConvertItem transfers the enable flags of
' both the admission and rejection lists, and converts each address range in them through
' ConvertList.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V42toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As V30.CIPFiltering) As V30.CIPFiltering
            Dim i As Integer = 0
            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable.
            If dest Is Nothing Then dest = New V30.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, so a dest that already holds entries keeps them. For an
                    ' empty source list, Count - 1 is -1 and the loop does not run.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With


            ConvertItem = dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V30.Parameter.CFilteringAddressRange
            Dim destCol As New V30.Parameter.CFilteringAddressRange
            With destCol
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destCol
        End Function
    End Class
End Namespace
