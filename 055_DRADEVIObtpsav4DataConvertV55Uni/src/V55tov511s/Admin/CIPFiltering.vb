' Converts V55 IP filtering settings to V511s. The admission and rejection parts each copy their
' enable flag and rebuild their address ranges through ConvertList. A missing destination is
' created first and then filled.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.Common

Namespace V55tov511s.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Range entries are appended to the lists dest already holds, so an existing dest with
        ''' ranges ends up with both its old and the new entries. Admission, Rejection and their
        ''' lists must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '' AdmissionDatas
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With

                ' RejectionDatas
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Each range becomes a new V511s object with its Index, start and end addresses copied
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim t As New DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With t
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return t
        End Function

    End Class
End Namespace
