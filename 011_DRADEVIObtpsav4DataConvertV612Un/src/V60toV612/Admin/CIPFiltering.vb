Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V60toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter

Namespace V60toV612.Admin
    ''' <summary>
    ''' <para>IPFiltering converter for model version 6.12</para>
    ''' </summary>
    Public Class CIPFiltering

#Region "Create AdminSetting.Network.IPFiltering object"

        ''' <summary>
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="source">target of copy from (IPFiltering of V60)</param>
        ''' <param name="dest">target of copy to (IPFiltering of V612)</param>
        ''' <returns>destination of datas (IPFiltering)</returns>
        Public Shared Function ConvertItem(source As bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering

            '  define local variables
            Dim i As Integer = 0

            ' dest is ByRef, so a caller passing Nothing receives the new object in its own
            ' variable too.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                '  Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: if dest already holds ranges, the source
                    ' ranges follow them. An empty source list adds nothing. The same applies to
                    ' the rejection list below.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                ' Rejection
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
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="sourceList">target of copy from (FilteringAddressRange of V60)</param>
        ''' <returns>destination of datas (FilteringAddressRange of V612)</returns>
        Public Shared Function ConvertList(sourceList As bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            '  define local variables
            Dim dest As New bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                ' Index is copied from the source, not renumbered by position in the destination
                ' list.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
