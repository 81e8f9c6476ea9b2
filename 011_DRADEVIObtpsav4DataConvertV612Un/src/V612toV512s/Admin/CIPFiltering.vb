' Converts IP filtering settings from the V612 objects to the V512s objects: the enable flags of
' the admission and rejection lists and each of their address ranges. ConvertItem walks both lists
' and calls ConvertList for every range. ConvertList builds a new target range with the same index
' and the same start and end addresses.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V612toV512s.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' IPFiltering情報変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                '' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order after any ranges that dest's list
                    ' already holds. An empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '' Rejection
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
        ''' Converts one address range. A new target object is always returned, with Index,
        ''' StartAddress and EndAddress copied as they are, so source and target share no range
        ''' instance.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim retVal As New DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With retVal
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return retVal
        End Function
    End Class
End Namespace
