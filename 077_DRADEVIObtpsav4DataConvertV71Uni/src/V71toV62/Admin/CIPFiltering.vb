' Converts V71 IP filtering settings into the V62 form. The settings have an admission part and a
' rejection part, each with an enable flag and a list of address ranges. ConvertItem copies the
' flags and passes each range through ConvertList, which builds a new V62 range from its index,
' start address and end address.
Imports System.Collections.Generic
Imports System.Linq

Namespace V71toV62.Admin
''' <summary>
''' Conversion of the IP filtering
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

#Region "Constant and Delegate Definitions ======================================="

#End Region

#Region "Member variable Definitions============================================="

#End Region

#Region "Constractor & Destructor Definitions ==================================="


#End Region

#Region "Method Definitions ==================================================="
#Region "Conversion of the physics data"
    ''' <summary>
    ''' Accepts an existing dest or creates one when it is Nothing. Ranges are appended with Add, so
    ''' any ranges dest already holds stay ahead of the converted ones.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering,
                                       ByRef dest As DataObjectV62.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObjectV62.Device.AdminSetting.Network.CIPFiltering
        ' One loop counter shared by both range loops.
        Dim tmp As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV62.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                'Acceptance address range list
                For tmp = 0 To source.Admission.AddressRangeList.Count - 1
                    ' For an empty list, Count - 1 is -1, so the loop body never runs and no
                    ' entries are added. Otherwise the ranges keep source order.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(tmp)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                'Rejection address range list
                For tmp = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' Rejection ranges are converted the same way, independently of the admission
                    ' list.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(tmp)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Converts a single range into a new V62 object on each call, copying index, start and end
    ''' unchanged with no check that start comes before end.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                        As DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim dest As New DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest
    End Function

#End Region
#End Region

End Class
End Namespace
