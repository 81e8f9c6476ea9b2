' Converts IP filtering settings from V65 to V611. ConvertItem copies the admission and rejection
' switches and passes each address range through ConvertList, which builds a new V611 range from
' the source range's index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V65toV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace V65toV611.Admin

    ''' <summary>
    ''' addressesインターフェース.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' [addresses]変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering

            Dim indexAddress As Integer = 0
            ' When dest is given, it is updated in place. When dest is Nothing, a new object is
            ' created and handed back through the ByRef parameter as well as through the return
            ' value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any ranges already in dest's list, in source
                    ' order; for example, a dest holding one range and a source holding two ends
                    ' with three. An empty source list gives zero iterations, because 0 To -1 runs
                    ' nothing. The rejection list below follows the same rule.
                    For indexAddress = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(indexAddress)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For indexAddress = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(indexAddress)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts a single range into a new object each time, so the converted settings never
        ''' share range instances with the source.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class

End Namespace
