' Converts V50 IP filtering settings into V345 ones, covering both the admission and the rejection
' rule sets. ConvertItem copies each set's enable flag and turns every V50 address range into a
' new V345 range through ConvertList, which copies the index and the start and end addresses.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common

Namespace V50toV345.Admin

    '''<summary>CIPFiltering(V50toV345 Unity)</summary>
    '''<remarks>V50DataからV345Dataに変換</remarks>
    Public Class CIPFiltering
#Region "V50toV345"
        '''<summary>V345データ変換</summary>
        '''<param name="source">V50データ</param>
        '''<param name="dest">V345データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering) _
            As DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            Dim intCnt As Integer = 0
            ' A caller may pass Nothing to get a new object, which is also written back through
            ' the ByRef argument; otherwise the given object is filled in.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to dest's existing list without clearing it first, so a
                    ' reused dest keeps the entries it already had. An empty source list adds
                    ' nothing, because 0 To -1 runs no passes.
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCnt)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCnt)))
                    Next
                End With
            End With

            Return dest
        End Function
        '''<summary>V345データ変換</summary>
        '''<param name="sourceList">V50データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim dest As New DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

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
