' Converts V71 IP filtering settings, an admission list and a rejection list of address ranges,
' into V50 form. ConvertItem fills an existing or newly created destination and calls ConvertList
' once per range. ConvertList takes one range and returns one new V50 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports pa4o = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports pa4og = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Namespace V71toV50.Admin

    Public Class CIPFiltering
#Region "Convert"
        ''' <summary>
        ''' When dest is Nothing, a new object is created and handed back through ByRef as well as
        ''' returned. Admission and Rejection are written into, not created, so they must already
        ''' exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As pa4o.CIPFiltering) As pa4o.CIPFiltering

            Dim cnt As Integer = 0

            If dest Is Nothing Then
                dest = New pa4o.CIPFiltering
            End If

            With dest
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to whatever dest's list already holds, in source index
                    ' order. A count of 0 skips the loop entirely.
                    For cnt = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(cnt)))

                    Next

                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    For cnt = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(cnt)))

                    Next

                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As Parameter. _
                                           CFilteringAddressRange) As pa4og.CFilteringAddressRange

            Dim dest As New pa4og.CFilteringAddressRange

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
