Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter
Imports SrcCIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
Imports DstCIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering
Imports SrcCFilteringAddressRange = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports DstCFilteringAddressRange = DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange



Namespace V71toV65.Admin
    ''' <summary>
    ''' Copies the V71 IP admission and rejection rules to V65.
    ''' </summary>
    Public Class CIPFiltering


#Region "Conversion Functions"
        ''' <summary>
        ''' Create v65 IP Admission Object From v69 Data
        ''' </summary>
        ''' <param name="source">IP Admission For V71 </param>
        ''' <param name="dest">IP Admission object V65 will be set.<see cref="DstCIPFiltering"/></param>
        ''' <returns>IP Admission object V65. <see cref="DstCIPFiltering"/></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcCIPFiltering, ByRef dest As DstCIPFiltering) As DstCIPFiltering
            Dim intCounter As Integer

            ' dest is ByRef, so a new object also reaches the caller.
            If dest Is Nothing Then dest = New DstCIPFiltering
            With dest
                'Admission start
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    'Loop 1
                    For intCounter = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCounter)))
                    Next
                End With
                'Admission end

                'Rejection start
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    'Loop 1
                    For intCounter = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCounter)))
                    Next
                End With
                'Rejection end
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Create v65 IP Filtering Object From v69 Data
        ''' </summary>
        ''' <param name="sourceList">IP Filtering address range V71. <see cref="SrcCFilteringAddressRange"/></param>
        ''' <returns>IP Filtering address range V65. <see cref="DstCFilteringAddressRange"/></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As SrcCFilteringAddressRange) As DstCFilteringAddressRange
            ' Each range becomes a new V65 object. Index is copied rather than renumbered, so any
            ' gaps or ordering in the source indexes carry over.
            Dim dest As New DstCFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
#End Region


    End Class
End Namespace
