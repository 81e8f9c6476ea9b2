' Converts IP filtering settings from the V511s model to V53. ConvertItem copies the enable flag
' and address ranges of both the admission and rejection settings, using ConvertList for each
' single address range.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4

Namespace V511stoV53.Admin
Public Class CIPFiltering


    ''' <summary>
    ''' Creates dest when Nothing is passed; otherwise it writes into the given object. Ranges are
    ''' appended with Add, so entries already in dest's lists stay ahead of the copied ones.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            With .Admission

                .IsEnable = source.Admission.IsEnable

                ' A Count of 0 gives an empty For range, so no ranges are added for that side.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next

            End With

            With .Rejection

                .IsEnable = source.Rejection.IsEnable

                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new range holding the source's Index, StartAddress and EndAddress unchanged, so
    ''' indexes are not renumbered.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim result As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With result

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With


        Return result

    End Function


End Class
End Namespace
