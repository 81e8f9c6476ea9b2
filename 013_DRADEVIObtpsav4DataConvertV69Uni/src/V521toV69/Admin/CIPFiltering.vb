' Converts IP filtering settings from V521 to V69 objects. ConvertItem copies the enable flag of
' the admission and rejection sections and maps each of their address ranges through ConvertList
' into the target's lists.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V521toV69.Common

Namespace V521toV69.Admin

    ''' <summary>
    ''' IPFiltering(データタグ：IPFiltering)を変換するクラス
    ''' </summary>
    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV69.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV69.Device.AdminSetting.Network.CIPFiltering

            Dim currentIndex As Integer = 0

            ' When dest is given, converted ranges are appended to its existing lists rather than
            ' replacing them, so calling twice on the same target doubles the entries.
            If dest Is Nothing Then dest = New DataObjectV69.Device.AdminSetting.Network.CIPFiltering()
            With dest

                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty range list the loop runs from 0 to -1 and adds nothing; the
                    ' rejection loop reuses the same counter, which its For statement resets to 0.
                    For currentIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(currentIndex)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For currentIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(currentIndex)))
                    Next
                End With
            End With

            Return dest
        End Function


        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                        As DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call makes a new V69 range, so source and result share no object, and index,
            ' start and end are copied unchanged.
            Dim ret As New DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With ret
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return ret
        End Function

    End Class

End Namespace
