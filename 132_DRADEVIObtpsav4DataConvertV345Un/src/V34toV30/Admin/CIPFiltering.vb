' Converts IP filtering settings from V34 to V30 directly, without an intermediate model.
' ConvertItem copies the enable flag of the admission and rejection sections. It then rebuilds
' each section's address ranges by calling ConvertList for every source range.
Imports dataobjectSource = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports dataobjectDest = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Namespace V34toV30.Admin
' 2013/05/22 CHN V36利用製品検印対応開発 USGII SPEC Chg(A3-018) add ここから
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As dataobjectSource.CIPFiltering, ByRef dest As dataobjectDest.CIPFiltering) As dataobjectDest.CIPFiltering
        Dim intIndex As Integer = 0
        ' dest is ByRef, so a newly created object also reaches the caller through the parameter,
        ' not only through the return value.
        If dest Is Nothing Then
            dest = New dataobjectDest.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended in source order to whatever dest already holds, and the list
                ' is not cleared first. For example, two source ranges run the loop for indexes 0
                ' and 1 and add two entries, while an empty list adds none.
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next intIndex
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                ' The same append rule applies to the rejection list, independently of the
                ' admission list.
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next intIndex
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds one new V30 range and copies its index, start address and end address unchanged. No
    ''' checks are made here.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As dataobjectSource.Parameter.CFilteringAddressRange) As dataobjectDest.Parameter.CFilteringAddressRange
        Dim destList As New dataobjectDest.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function
End Class
' 2013/05/22 CHN V36利用製品検印対応開発 USGII SPEC Chg(A3-018) add ここまで
End Namespace
