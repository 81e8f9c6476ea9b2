Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Namespace V55toV40.Admin
''' <summary>
''' Converts V55 IP filtering settings, both the admission and the rejection range lists, into the
''' V40 form.
''' </summary>
Public Class CIPFiltering
#Region "Methods"

#Region "Convert Method"

#Region "Shared Method"

    ''' -------------------------------------------------------------------------------------
    ''' <summary>
    '''     【V1.5 ==> V1.0】変換関数. The function which convert data from V1.5 to V1.0. </summary>
    ''' <param name="source">
    '''     [IN] 変換元（V1.5）オブジェクト
    ''' </param>
    ''' <param name="dest">
    '''     [IN] 変換先（V1.0）オブジェクト
    ''' </param>
    ''' <remark> 
    '''     Because destination be created when function is called, destination object isn't necessary to
    '''     create necessarily before call function. </remark>
    ''' -------------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
        Dim intCnt As Integer = 0

            '引数のオブジェクトがNothingの場合、新規にインスタンスを生成する。
            If dest Is Nothing Then
                ' When dest is passed in, it is updated in place and returned.
                dest = New DataObjectV40.Device.AdminSetting.Network.CIPFiltering()
            End If
        With dest
            ' 名前： Admission
            With .Admission
#Region "Admission"

                ' 名前： IsEnable
                .IsEnable = source.Admission.IsEnable
                ' 名前： AddressRangeList
            For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                ' Ranges are appended, not replaced. A dest that already holds ranges ends up with
                ' those followed by the converted ones, in source order. The same holds for the
                ' rejection list.
                .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
            Next
#End Region
            End With
            ' 名前： Rejection
            With .Rejection
#Region "Rejection"

                ' 名前： IsEnable
                .IsEnable = source.Rejection.IsEnable
                ' 名前： AddressRangeList
            For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
            Next
#End Region
            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Converts one CFilteringAddressRange into a new V40 object, copying Index, StartAddress and
    ''' EndAddress unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
        With destList

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function

#End Region

#End Region

#End Region


End Class

End Namespace
