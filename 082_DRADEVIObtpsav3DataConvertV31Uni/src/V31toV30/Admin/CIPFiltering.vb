' Converts V31 IP filtering settings to V30 by copying the admission and rejection sides. Each
' side's enable flag is assigned, and each of its address ranges is turned into a new V30 range
' object by ConvertList.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

Imports Obj = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports Obj30List = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports Obj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network

Namespace V31toV30.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Obj.CIPFiltering, ByRef dest As Obj30.CIPFiltering) As Obj30.CIPFiltering

            Dim i As Integer = 0

            ' When dest is Nothing, a new object is created and passed back through the ByRef
            ' parameter; otherwise the given object is filled and returned.
            If dest Is Nothing Then dest = New Obj30.CIPFiltering
            With dest

                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    '★現在はリストが１つしかないので
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to whatever dest's list already holds, in source
                        ' order.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    '★現在はリストが１つしかないので
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next

                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V30 range carrying the source's Index, StartAddress and EndAddress.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As Obj.Parameter.CFilteringAddressRange) As Obj30List.CFilteringAddressRange

            Dim result As New Obj30List.CFilteringAddressRange

            With result

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With
            Return result
        End Function
    End Class

End Namespace
