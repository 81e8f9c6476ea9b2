' Copies V50 IP filtering settings into the V30 object model. ConvertItem fills an existing or new
' V30 object with the admission and rejection settings. For each address range, it calls
' ConvertList, which builds a new V30 range from the index and the start and end addresses. Ranges
' are appended to the destination lists, not replacing them.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace V50toV30.Admin
#Region " CIPFiltering "
Public Class CIPFiltering

    ''' <summary>
    ''' CIPFilteringのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CIPFiltering</param>
    ''' <param name="dest">変換後CIPFiltering</param>
    ''' <returns>変換後CIPFiltering</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        ' intLop is shared by both loops and reset by each For statement.
        Dim intLop As Integer = 0
        ' A caller-supplied dest is reused. Because dest is ByRef, an object created here is also
        ' handed back through the argument.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        With dest

            ' This block relies on Admission and its AddressRangeList being non-null on both
            ' source and dest.
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' An empty source list gives zero iterations and leaves dest's list unchanged.
                ' With three source ranges, three new V30 ranges are added after any existing
                ' entries, in source order.
                For intLop = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLop)))
                Next
            End With

            ' Rejection ranges are converted the same way and kept separate from the admission
            ' ranges.
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intLop = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLop)))
                Next
            End With

        End With
        Return dest
    End Function
    ''' <summary>
    ''' CFilteringAddressRangeのデータを展開する
    ''' </summary>
    ''' <param name="sourceList">変換前CFilteringAddressRange</param>
    ''' <returns>変換後CFilteringAddressRange</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' A new object is made for every range, so the V30 result shares no range object with the
        ' V50 source.
        Dim Item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With Item
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return Item
    End Function

End Class
#End Region
End Namespace
