' Copies V72 IP filtering settings into a V31 object: the admission and rejection switches and
' their address range lists. ConvertItem walks each list and hands every range to ConvertList,
' which builds a new V31 range from the V72 one.
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device

Imports CList = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

Namespace V72toV31.Admin
    '----------------------------------------------------------------
    ' Brief  :   CIPFiltering class
    ' Remark :   
    '----------------------------------------------------------------
    Public Class CIPFiltering

#Region "Constructors and Finalizers"
#End Region ' Constructors and Finalizers

#Region "Public Methods and Operators"

#Region "ConvertItems method"

        '----------------------------------------------------------------
        ' Brief  :   ConvertItems method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V72.AdminSetting.Network.CIPFiltering, ByRef dest As V31.AdminSetting.Network.CIPFiltering) As V31.AdminSetting.Network.CIPFiltering
            Dim idx As Integer = 0

            ' A Nothing dest gets a new object, which is passed back through the ByRef parameter
            ' as well as returned.
            If dest Is Nothing Then
                dest = New V31.AdminSetting.Network.CIPFiltering()
            End If

            ' 戻し
            With dest

                ' Admission
                With .Admission

                    ' IsEnable
                    .IsEnable = source.Admission.IsEnable

                    ' AddressRangeList
                    For idx = 0 To (source.Admission.AddressRangeList.Count - 1)
                        ' Ranges are appended to the list dest already has rather than replacing
                        ' it, so entries present before the call stay ahead of the copied ones. An
                        ' empty source list runs the loop zero times.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                    Next

                End With

                ' Rejection
                With .Rejection

                    ' IsEnable
                    .IsEnable = source.Rejection.IsEnable

                    ' AddressRangeList
                    For idx = 0 To (source.Rejection.AddressRangeList.Count - 1)
                        ' The rejection list follows the same append rule as admission and is
                        ' filled independently, in source index order.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                    Next

                End With
            End With
            Return dest
        End Function

        '----------------------------------------------------------------
        ' Brief  :   ConvertItems method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As CList) As V31.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a new V31 range; only Index, StartAddress and EndAddress are set
            ' from the source.
            Return New V31.AdminSetting.Network.Parameter.CFilteringAddressRange() With _
            {
                .Index = sourceList.Index, _
                .StartAddress = sourceList.StartAddress, _
                .EndAddress = sourceList.EndAddress _
            }

        End Function

#End Region

#End Region ' Public Methods and Operators

    End Class
End Namespace
