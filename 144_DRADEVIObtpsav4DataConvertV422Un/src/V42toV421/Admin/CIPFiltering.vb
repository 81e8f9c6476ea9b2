' Copies IP filtering settings from the V42 data model into the V421 model. ConvertItem fills the
' admission and rejection halves of the destination, and first creates the destination when the
' caller passes Nothing. It hands each source address range, in order, to ConvertList, which
' builds one new V421 range per V42 range. Ranges are appended, so the destination's range lists
' keep whatever entries they already held.
Option Strict On
Option Explicit On

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V42toV421.Admin
    Public Class CIPFiltering
        ''' <summary>
        '''  Converts DataObjectV42 object to DataObjectV421 
        ''' </summary>
        ''' <param name="source">Object to convert (DataObjectV42)</param>
        ''' <param name="dest">Object to convert (DataObjectV421)</param>
        ''' <returns>DataObjectV421.CIPFiltering</returns>
        ''' <remarks>Object dest can be "Nothing"</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObjectV421.Device.AdminSetting.Network.CIPFiltering


            Dim iCount As Integer = 0

            ' dest is ByRef, so when it is Nothing the caller's own variable receives the new
            ' instance as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' For an empty source list the loop bound is -1 and nothing is added. A source
                    ' with three ranges appends three converted ranges after any already in the
                    ' destination list.
                    For iCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCount)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For iCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCount)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        '''  Converts DataObjectV42 object to DataObjectV421 
        ''' </summary>
        ''' <param name="sourceList">Object to convert (DataObjectV42)</param>
        ''' <returns>DataObjectV421.Parameter.CFilteringAddressRange</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite its name this builds a single range, copying Index, StartAddress and
            ' EndAddress unchanged.
            Dim newList As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With newList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return newList

        End Function
    End Class
End Namespace
