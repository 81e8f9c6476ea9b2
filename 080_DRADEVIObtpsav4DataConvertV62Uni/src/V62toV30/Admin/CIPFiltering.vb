' Copies IP filtering settings from a V62 object into a V30 one field by field, without any
' intermediate version. ConvertItem fills the admission and rejection sections. For each address
' range it calls ConvertList, which rebuilds the range as a new V30 object.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V62toV30.Admin
Public Class CIPFiltering

#Region "Public Methods"

    ''' <summary>
    ''' Convert CIPFiltering from V62 to V30
    ''' </summary>
    ''' <param name="source">CIPFiltering (DataObjectV62 Unity) source</param>
    ''' <param name="dest">CIPFiltering (DataObjectV30 Unity) destination</param>
    ''' <returns>CIPFiltering (DataObjectV30 Unity) destination copied</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        Dim intIndex As Integer = 0
        ' dest is ByRef, so when it is Nothing the new object also replaces the caller's variable.
        If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        With dest
            '==== Admission ====
            With .Admission
                ' A Nothing source, or a source without Admission or Rejection, raises
                ' NullReferenceException at the first read like this one.
                .IsEnable = source.Admission.IsEnable
                'AddressRangeList
                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended, so any ranges already in dest stay ahead of them. With
                    ' 3 source ranges the loop runs for 0, 1 and 2. With none, 0 To -1 runs zero
                    ' times.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
            End With
            '==== Rejection ====
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                'AddressRangeList
                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' Rejection ranges are appended in source order, the same way as admission
                    ' ranges.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Converts one range, copying only Index, StartAddress and EndAddress. Other V30 members keep
    ''' whatever the constructor gives them.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destTemp As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destTemp
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destTemp

    End Function

#End Region

End Class

End Namespace
