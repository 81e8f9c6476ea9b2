' Converts IP filtering settings from V55 to V322. ConvertItem copies the enable flag of the
' admission side and the rejection side, and adds each address range, converted by ConvertList, to
' the matching V322 list. ConvertItem creates the V322 object when it is given Nothing; otherwise
' it fills the caller's object and appends to its range lists without clearing them.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV322.Common

Namespace V55toV322.Admin

    '---------------------------------------------------------------------------------
    ' Network Setup (IP Filering)
    '---------------------------------------------------------------------------------
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering _
                                          ) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source index order. With an empty source list,
                    ' Count() - 1 is -1 and the loop does not run.
                    For intCount = 0 To (source.Admission.AddressRangeList.Count() - 1)
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With


                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection ranges follow the same rule: they are appended after any
                    ' ranges that dest already holds.
                    For intCount = 0 To (source.Rejection.AddressRangeList.Count() - 1)
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With

            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V322 object carrying only Index, StartAddress and
            ' EndAddress from the source range.
            Dim obj_output As New DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With obj_output
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return obj_output
        End Function

    End Class
End Namespace
