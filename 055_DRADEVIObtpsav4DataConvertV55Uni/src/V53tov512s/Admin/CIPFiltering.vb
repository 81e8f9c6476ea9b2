' Copies IP address filtering settings from V53 to V512s. The admission and rejection halves each
' get their enable flag and their list of address ranges. ConvertList rebuilds each range as a new
' V512s object.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine

Namespace V53tov512s.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 個別Itemメソッド
        ''' </summary>
        ''' <param name="source">共通構造体</param>
        ''' <param name="dest">個別構造体</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0
            ' A Nothing dest is replaced by a new object, and because dest is ByRef the caller's
            ' variable is updated too.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added with Add and the list is never cleared. On a dest that
                    ' already holds ranges, the old ones stay in front, and calling twice on the
                    ' same dest doubles the list. An empty source list runs the loop zero times.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new range object on each call. Index is copied unchanged, not renumbered by
        ''' position in the list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function


    End Class
End Namespace
