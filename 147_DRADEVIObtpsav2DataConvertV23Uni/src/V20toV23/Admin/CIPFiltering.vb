' Converts IP filtering settings from the V2.0 network admin model into the V2.3 model.
' ConvertItem copies the enable switch of both the admission and rejection rules. It also converts
' every address range of each rule through ConvertList, which builds a new V2.3 range from the
' index, start address and end address.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DataV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

Namespace V20toV23.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Initial instance
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Convert to V23 from V20
        ''' </summary>
        ''' <param name="objV20IPFiltering"></param>
        ''' <param name="objV23IPFiltering"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal objV20IPFiltering As DataV20.CIPFiltering, Optional ByRef objV23IPFiltering As DataV23.CIPFiltering = Nothing) As DataV23.CIPFiltering
            Dim count As Integer = 0
            ' When an existing target is supplied, the converted ranges are added to whatever its
            ' lists already hold, because neither list is cleared first. Because the parameter is
            ' ByRef, a newly created target also becomes visible through the caller's variable.
            If objV23IPFiltering Is Nothing Then
                objV23IPFiltering = New DataV23.CIPFiltering
            End If

            With objV23IPFiltering
                '' Admission
                With .Admission
                    .IsEnable = objV20IPFiltering.Admission.IsEnable

                    ' An empty V2.0 list gives an upper bound of -1, so the loop body does not
                    ' run. With 3 ranges, indexes 0, 1 and 2 are converted and added in that
                    ' order.
                    For count = 0 To objV20IPFiltering.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(objV20IPFiltering.Admission.AddressRangeList(count)))
                    Next
                End With

                '' Rejection
                With .Rejection
                    .IsEnable = objV20IPFiltering.Rejection.IsEnable

                    For count = 0 To objV20IPFiltering.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(objV20IPFiltering.Rejection.AddressRangeList(count)))
                    Next
                End With
            End With

            Return objV23IPFiltering
        End Function

        ''' <summary>
        ''' Convert to List of V23 from V20
        ''' </summary>
        ''' <param name="objV20IPFiltering"></param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal objV20IPFiltering As DataV20.Parameter.CFilteringAddressRange) As DataV23.Parameter.CFilteringAddressRange
            Dim objV23IPFilteringList As DataV23.Parameter.CFilteringAddressRange

            ' Each call returns a new object, so no two converted ranges share an instance.
            objV23IPFilteringList = New DataV23.Parameter.CFilteringAddressRange

            With objV23IPFilteringList
                .Index = objV20IPFiltering.Index
                .StartAddress = objV20IPFiltering.StartAddress
                .EndAddress = objV20IPFiltering.EndAddress
            End With
            Return objV23IPFilteringList
        End Function

    End Class
End Namespace
