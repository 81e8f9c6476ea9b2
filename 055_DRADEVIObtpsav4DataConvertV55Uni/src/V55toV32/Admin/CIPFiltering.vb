' Converts V5.5 IP filtering settings into V3.2 form. ConvertItem copies the enable flag of the
' admission and rejection lists and appends each of their address ranges after passing it through
' ConvertList. ConvertList copies a range's index, start address and end address into a new V3.2
' range.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common

Namespace V55toV32.Admin
    ''' <summary>
    ''' This is a converting class from CIPFiltering(V5.5) class to CIPFiltering(V3.2) class.
    ''' </summary>
    ''' <remarks>
    ''' Created ref from v2.3 version
    ''' </remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                          ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) _
                                   As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' Declare variable
            Dim iLoop1 As Integer = 0

            ' A supplied destination is reused and returned. For Nothing, a new object is created
            ' and handed back through both the ByRef parameter and the return value.
            If dest Is Nothing Then
                dest = New DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order without clearing the destination list
                    ' first, so a reused destination keeps its existing ranges ahead of the new
                    ' ones. An empty source list adds nothing.
                    For iLoop1 = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(iLoop1)))
                    Next
                End With
                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For iLoop1 = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(iLoop1)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' This is a converting method.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                    As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new range object is built on every call, so source and destination ranges never
            ' share an instance.
            Dim destList As New DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
