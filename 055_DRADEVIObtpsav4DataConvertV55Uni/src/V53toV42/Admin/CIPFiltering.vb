' Converts IP filtering settings from V53 to V42. ConvertItem treats the admission and rejection
' parts the same way: it copies the enable flag and appends each address range to the
' destination's list. ConvertList builds each of those ranges as a new object.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports ADMINSETTING_V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ADMINSETTING_V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV42.Common

Namespace V53toV42.Admin
''' <summary>CIPFiltering</summary>
Public Class CIPFiltering

#Region "Publicメソッド"
    ''' <summary>
    ''' [13871]Perform Convert CIPFiltering
    ''' </summary>
    ''' <param name="source">Reference to CIPFiltering: V0.01</param>
    ''' <param name="dest">Reference to CIPFiltering: V0.10</param>
    ''' <returns>A instance of CIPFiltering</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As ADMINSETTING_V53.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As ADMINSETTING_V42.Device.AdminSetting.Network.CIPFiltering) As ADMINSETTING_V42.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0
        'is value assigned? 
        If dest Is Nothing Then
            ' A destination is created only when none is supplied. A supplied one is updated in
            ' place and also returned.
            dest = New ADMINSETTING_V42.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' copy each elements
                For i = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                ' copy each elements
                For i = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As ADMINSETTING_V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As ADMINSETTING_V42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call yields a new range object holding the source's Index, StartAddress and
        ' EndAddress, so the V42 list never holds the V53 range objects themselves.
        Dim result As New ADMINSETTING_V42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With result
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return result
    End Function
#End Region
End Class
End Namespace
