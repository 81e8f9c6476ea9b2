' Converts V42 IP filtering settings to the V66 model by copying the admission and rejection
' switches and turning each address range into a new V66 range through ConvertList.
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV66.Common.Transfer
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V42toV66.Common

Namespace V42toV66.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef and is created when Nothing. Ranges are appended to dest's existing lists
        ''' without clearing them, so a populated dest keeps its old ranges ahead of the copied
        ''' ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' A Count of 0 runs no iterations, so IsEnable is the only change.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next i
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next i
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Takes a single range, not a list, and returns a new V66 range with Index, StartAddress
        ''' and EndAddress copied unchanged.
        ''' </summary>
        Public Shared Function ConvertList _
             ( _
             ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
             ) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class

End Namespace
