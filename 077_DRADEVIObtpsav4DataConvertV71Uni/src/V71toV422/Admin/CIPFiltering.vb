Imports _myNs = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV422.Admin
Namespace V71toV422.Admin

    Public Class CIPFiltering


        '
        ' FUNCTION	:	Convert CIPFiltering
        '				Convert object from CIPFiltering (version 69) to CIPFiltering
        '
        ' PARAM	LIST:		
        '				source				-	(input) The object need convert 
        '				dest					-	(input - output) The object will receive data after convert
        '	
        ' RETURN VALUE:	
        '
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV422.Device.AdminSetting.Network.CIPFiltering) As DataObjectV422.Device.AdminSetting.Network.CIPFiltering
            ' Ranges are appended to the lists already on dest, not substituted. Passing a dest
            ' that holds ranges, or calling twice with the same dest, leaves old and new ranges
            ' together. The admission and rejection lists are converted separately and each keeps
            ' its source order.
            Dim i = 0
            If dest Is Nothing Then dest = New DataObjectV422.Device.AdminSetting.Network.CIPFiltering()
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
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
        ''' convert ConvertList from oject CFilteringAddressRange version69 -> object CFilteringAddressRange version422
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts a single range, despite the parameter name. Index is copied as is and not
            ' renumbered, so each range keeps the index it had in the source list.
            Dim destList As New DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function


    End Class


End Namespace
