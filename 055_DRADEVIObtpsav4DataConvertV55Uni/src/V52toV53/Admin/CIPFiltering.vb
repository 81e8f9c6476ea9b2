' Converts V52 IP filtering settings to V53, where the admission and rejection sections each carry
' an enable switch and a list of address ranges. ConvertItem copies both switches and passes every
' range through ConvertList, which builds a new V53 range from the index, start address and end
' address.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V52Network = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network
Imports V52NetworkParameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter
Imports V53Network = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports V53NetworkParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V52toV53.Admin

Public Class CIPFiltering

#Region "'  公開メソッド"
    ''' <summary>
    ''' Fills dest, creating it when it is Nothing. Ranges are appended after any that dest already
    ''' holds, so reusing a filled dest duplicates entries. Ranges keep source order, and an empty
    ''' source list adds none.
    ''' </summary>
    Public Shared Function ConvertItem( _
                                    ByVal source As V52Network.CIPFiltering, _
                                    ByRef dest As V53Network.CIPFiltering) As V53Network.CIPFiltering
        Dim intIndex As Integer = 0

        If dest Is Nothing Then
            dest = New V53Network.CIPFiltering
        End If
        With dest
            'Admission
            With .Admission
                'IsEnable
                .IsEnable = source.Admission.IsEnable

                'AddressRangeList
                For intIndex = 0 To (source.Admission.AddressRangeList.Count - 1)
                    .AddressRangeList.Add( _
                            ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                Next
            End With

            'Rejection
            With .Rejection
                'IsEnable
                .IsEnable = source.Rejection.IsEnable

                'AddressRangeList
                For intIndex = 0 To (source.Rejection.AddressRangeList.Count - 1)
                    .AddressRangeList.Add( _
                            ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                Next
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies Index, StartAddress and EndAddress unchanged, with no validation or reordering, so
    ''' each V53 range matches its V52 source value for value.
    ''' </summary>
    Public Shared Function ConvertList( _
                        ByVal sourceList As V52NetworkParameter.CFilteringAddressRange) As V53NetworkParameter.CFilteringAddressRange
        Dim destList As New V53NetworkParameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function

#End Region
End Class

End Namespace
