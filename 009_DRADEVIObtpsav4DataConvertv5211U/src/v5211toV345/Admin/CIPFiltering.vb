' Converts IP filtering settings from V5211 to V345. ConvertItem copies the enable switches of the
' admission and rejection lists and converts each of their address ranges with ConvertList, which
' copies one range's index, start and end.
Option Explicit On
Option Strict On

Namespace v5211toV345.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' IP設定予備機の個々のアイテムをコンバートする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering) As DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            ' When dest is Nothing, a new object is created; because dest is ByRef, the caller's
            ' variable is set to it as well.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are appended to the destination's existing list, which is
                    ' not cleared first. A destination that already has ranges keeps them ahead of
                    ' the new ones, and an empty source list adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Same handling as for Admission; index is reused and restarts at 0.
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Always returns a newly created range with the index and both addresses copied unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
                                          DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest

        End Function

    End Class

End Namespace
