' Copies V322 IP filtering settings into V66. The admission part and the rejection part each get
' their enable flag and their address ranges, and every range is rebuilt by ConvertList.
Option Strict On
Option Explicit On
Option Infer Off

Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Imports conv = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V322toV66.Common.CCommon

Namespace V322toV66.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest when it is Nothing. Ranges are appended to dest's existing lists rather
        ''' than replacing them, so a reused target keeps its earlier ranges ahead of the converted
        ''' ones. An empty source list adds nothing.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest.Admission
                .IsEnable = source.Admission.IsEnable
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With
            With dest.Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Returns a new V66 range with Index, StartAddress and EndAddress copied unchanged from
        ''' the source.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
    End Class

End Namespace
