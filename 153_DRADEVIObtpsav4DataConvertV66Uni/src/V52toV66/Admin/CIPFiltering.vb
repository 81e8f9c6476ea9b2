' Converts V52 IP filtering settings into V66: ConvertItem copies the admission and rejection
' switches and converts each address range in both lists through ConvertList.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V52toV66.Common
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Namespace V52toV66.Admin
Public Class CIPFiltering

#Region "Methods For Convert Advance"
    ''' <summary>
    ''' When dest is Nothing, a new object is created and handed back through the ByRef parameter.
    ''' Ranges are appended with Add, so an existing dest keeps its current ranges and receives the
    ''' source ranges after them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V66.Device.AdminSetting.Network.CIPFiltering) As V66.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        If dest Is Nothing Then
            dest = New V66.Device.AdminSetting.Network.CIPFiltering
        End If
        With dest

            'IP Filtering Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' For an empty list, Count - 1 is -1, so the loop body never runs and no ranges
                ' are added.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            'IP Filtering Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new range carrying the same Index, start address and end address; the values are
    ''' not checked.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim cReturn As New V66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With cReturn
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return cReturn
    End Function
#End Region
End Class
End Namespace
