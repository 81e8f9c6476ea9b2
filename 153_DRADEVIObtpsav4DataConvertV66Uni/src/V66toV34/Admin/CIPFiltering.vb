' Converts V66 IP filtering settings into V34 form. ConvertItem copies the enable flags of the
' admission and rejection rules and passes each of their address ranges through ConvertList, which
' builds one new V34 range per call.
Namespace V66toV34.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' When dest is Nothing, a new object is created and handed back through the ByRef
        ''' parameter as well as the return value. Converted ranges are appended, so ranges already
        ''' on an existing dest stay ahead of them; for example, two existing ranges plus three
        ''' source ranges leave five.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) _
                                      As DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            Dim iCount As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV34.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' For an empty source list the loop bound is -1, so the body does not run.
                    For iCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList( _
                                                source.Admission.AddressRangeList.Item(iCount)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For iCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList( _
                                                source.Rejection.AddressRangeList.Item(iCount)))
                    Next

                End With

            End With

            Return dest
        End Function


        ''' <summary>
        ''' Returns a new V34 range holding the source's Index, StartAddress and EndAddress. Index
        ''' is copied, not renumbered, so appended ranges keep their source indexes.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                      As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With destList

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
