' Converts V66 IP filtering settings into V69 ones. ConvertItem copies the enable flag of the
' admission and the rejection sections. For each address range in those sections it calls
' ConvertList, which builds a new V69 range with the same index, start address and end address.
' Ranges are appended in source order, admission first and then rejection.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter
Namespace V66toV69.Admin
Public Class CIPFiltering

#Region "メンバ関数"

    ''' <summary>
    ''' CIPFilteringの変換処理を行います。
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト格納用(null可)</param>
    ''' <returns>変換結果</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering, _
                                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        ' A new object is created when dest is Nothing. Because dest is ByRef, the caller's
        ' variable is set to it too.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering()
        End If
        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are added to the list that dest already holds, so ranges already there
                ' stay ahead of the copied ones. An empty source list runs the loop zero times.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With  '^CAdmission
            'Rejection 
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With 'CRejection
        End With 'dest
        Return dest
    End Function

    ''' <summary>
    ''' CFilteringAddressRangeの変換処理を行います。
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換オブジェクト</returns>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each call returns a new range object, so the result shares no instance with the source.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function
#End Region

End Class
End Namespace
