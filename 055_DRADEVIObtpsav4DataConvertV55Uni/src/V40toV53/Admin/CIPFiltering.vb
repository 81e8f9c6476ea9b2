' Converts a V40 IP filtering setting into its V53 form, covering an admission part and a
' rejection part, each with an enable flag and a list of address ranges. ConvertItem fills the
' caller's destination, or a new one if none is given, and turns each source range into a new V53
' range through ConvertList before appending it. ConvertList copies only the index, start address
' and end address of one range.
Imports System

Namespace V40toV53.Admin

    ''' -------------------------------------------------------------
    ''' <summary>
    '''   CIPFiltering Class Control
    ''' </summary>
    ''' -------------------------------------------------------------
    Public Class CIPFiltering


        '------------------------------------------------------------
        '   ConvertItem
        '------------------------------------------------------------
#Region "CIPFiltering"
        ''' -------------------------------------------------------------
        ''' <summary>
        '''     Convert Item
        ''' </summary>
        ''' <returns>CIPFiltering</returns>
        ''' -------------------------------------------------------------
        Public Shared Function ConvertItem( _
             ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering _
             , ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
             ) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            ' One counter serves both loops; each For resets it to 0, so the admission loop's end
            ' value does not carry into the rejection loop.
            Dim intIndex As Integer = 0

            ' dest is passed ByRef, so a newly created object is also written back to the caller's
            ' variable, and the caller's reference and the return value are the same object.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' Ranges are appended after any entries the destination list already holds, not
                ' swapped in: a destination already holding 2 ranges, given a source with 3, ends
                ' with 5.
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list the bounds are 0 To -1, so the loop body never
                    ' runs and the destination list keeps its existing entries.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next intIndex
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next intIndex
                End With
            End With
            Return dest
        End Function

#End Region


        '------------------------------------------------------------
        '   ConvertList
        '------------------------------------------------------------
#Region "CFiltering"
        ''' <summary>
        ''' Convert item.
        ''' </summary>
        ''' <param name="source">The <see cref="DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange"></see>instance of source.</param>
        ''' <returns>CFilteringAddressRange</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A fresh V53 range is built for every source entry, so no destination list item is
            ' the same object as a source item.
            Dim objNewFilteringAddressRange As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With objNewFilteringAddressRange
                ' Index is carried over unchanged, not renumbered from the item's position in the
                ' list.
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return objNewFilteringAddressRange
        End Function
#End Region

    End Class

End Namespace
