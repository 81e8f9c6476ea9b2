' Converts a V66 IP filtering setting into a V60 one. The Admission and Rejection parts each get
' their enable flag copied and their address ranges appended one by one; ConvertList copies each
' range into a new V60 object.
Namespace V66toV60.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' アイテム形式で変換する
        ''' </summary>
        ''' <param name="source">変換元クラス<see cref="DataObjectV66.Device.AdminSetting.Network.CIPFiltering"/></param>
        ''' <returns>変換結果クラス<see cref="DataObjectV60.Device.AdminSetting.Network.CIPFiltering"/></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering _
                                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so a Nothing argument is replaced with a new object that the caller
            ' also receives.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to dest's existing AddressRangeList, which is not
                    ' cleared first. A dest that already holds ranges keeps them ahead of the
                    ' source's, and an empty source list adds nothing.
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
        ''' Converts a single range: Index, StartAddress and EndAddress are copied onto a new V60
        ''' object, so the result is always a new instance.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
