' Copies V52 IP filtering settings into V611. ConvertItem copies the enable flags of the admission
' and rejection sides and converts each of their address ranges through ConvertList. ConvertList
' builds one new V611 range from one V52 range.
Option Explicit On
Option Strict On
Namespace V52toV611.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(source As DataObjectV52.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering

            Dim ix As Integer = 0

            ' When dest is Nothing, a new object is created and handed back through the ByRef
            ' parameter as well as returned.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in index order. A dest passed in with ranges already
                    ' present keeps them, because nothing clears the list first.
                    For ix = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(ix)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For ix = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(ix)))
                    Next
                End With
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(sourceList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList
                ' Index is copied as it is, so the range numbering matches the source.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class

End Namespace
