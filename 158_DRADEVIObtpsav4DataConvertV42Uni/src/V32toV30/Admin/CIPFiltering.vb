' Copies V32 IP filtering settings into the V30 shape. Admission and rejection each get their
' enable flag, plus one new V30 range for every source address range. ConvertItem drives the copy
' and calls ConvertList once for each range.
Imports v30Admin = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports v32Admin = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v32Admin.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v30Admin.CIPFiltering) As v30Admin.CIPFiltering
            Dim index As Integer = 0
            ' A Nothing dest is replaced with a new object, and because dest is ByRef the caller's
            ' variable receives it too.
            If dest Is Nothing Then
                dest = New v30Admin.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, so a dest that already holds ranges keeps them, with
                    ' the source ranges after them. An empty source list gives a range of 0 To -1
                    ' and adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds one new V30 range from a single V32 range, copying Index, StartAddress and
        ''' EndAddress exactly as they are, so duplicate indices carry over.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v32Admin.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v30Admin.Parameter.CFilteringAddressRange
            Dim dest As New v30Admin.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
