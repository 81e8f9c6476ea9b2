' Converts V4.21 IP filtering settings to V5.0. ConvertItem copies the enable switches of the
' admission and rejection rules and passes each address range through ConvertList, which builds a
' new V5.0 range holding the same index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace V421toV50.Admin

    ''' <summary>
    ''' IPフィルタリングを管理するクラスです。
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリングを変換します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) _
                             As DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            Dim intLoop As Integer = 0

            ' A caller may pass an existing dest. When it is Nothing, a new object is created and
            ' written back through the ByRef parameter.
            If dest Is Nothing Then dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            With dest

                .Admission.IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced: any ranges already in dest stay in front. For
                ' example, a dest holding two admission ranges that is given three from the source
                ' ends with five. An empty source list adds nothing.
                For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                    .Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                Next
                .Rejection.IsEnable = source.Rejection.IsEnable
                For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                    .Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                Next

            End With

            ConvertItem = dest

        End Function

        ''' <summary>
        ''' アドレスを変換します。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call returns a separate object, so converted ranges never share a range
            ' instance with the source.
            Dim desVersion As New DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With desVersion
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            ConvertList = desVersion

        End Function

    End Class

End Namespace
