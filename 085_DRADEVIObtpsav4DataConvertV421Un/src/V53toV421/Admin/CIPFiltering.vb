' Copies V53 IP filtering settings into a V421 object: an admission list and a rejection list of
' address ranges. ConvertItem copies each side's enable flag and converts every range through
' ConvertList. ConvertList builds a fresh V421 range from the index, start address and end
' address.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V53toV421.Admin

    ''' <summary>
    ''' [Convert PortableSmartCoreV5.3 -> PortableSmartCoreV4.2.1] 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V421.Device.AdminSetting.Network.CIPFiltering) As V421.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A Nothing dest is replaced by a new object, which the caller also receives through
            ' ByRef; otherwise the object passed in is filled.
            If dest Is Nothing Then
                dest = New V421.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest


                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Source ranges are appended after any that dest already holds. An empty
                    ' source list gives an upper bound of -1, and the loop does not run.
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

        Public Shared Function ConvertList(ByVal sourceList As V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range object is created per call, so the result shares no range objects with
            ' the source.
            Dim destList As New V421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return destList
        End Function

    End Class


End Namespace
