' Copies IP filtering settings from the 5.3 data objects into the 4.1 ones. ConvertItem takes the
' 5.3 settings and an optional 4.1 target, and creates the target when it is Nothing. It then
' copies the enable flag of the admission part and of the rejection part, and runs each source
' address range through ConvertList to get a new 4.1 range. The target is filled in place and also
' returned.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.Common
Namespace V53toV41.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' 1項目分の変換を行います
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <returns>移行先項目</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObjectV41.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' dest is ByRef, so a target created here also replaces the caller's Nothing variable.
        If dest Is Nothing Then
            dest = New DataObjectV41.Device.AdminSetting.Network.CIPFiltering()
        End If

        ' ショートカット
        Dim targetIPFiltering As DataObjectV41.Device.AdminSetting.Network.CIPFiltering
        targetIPFiltering = dest

        ' Admission
        Dim targetIPFilteringAdmission As DataObjectV41.Device.AdminSetting.Network.Parameter.CAdmission
        targetIPFilteringAdmission = targetIPFiltering.Admission
        targetIPFilteringAdmission.IsEnable = source.Admission.IsEnable

        ' Converted ranges are appended after any entries the target list already holds, and
        ' nothing is cleared first, so converting into the same target twice lists each range
        ' twice. An empty source list adds nothing.
        For i = 0 To source.Admission.AddressRangeList.Count - 1
            targetIPFilteringAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
        Next

        targetIPFilteringAdmission = Nothing

        ' Rejection
        Dim targetIPFilteringRejection As DataObjectV41.Device.AdminSetting.Network.Parameter.CRejection
        targetIPFilteringRejection = targetIPFiltering.Rejection
        targetIPFilteringRejection.IsEnable = source.Rejection.IsEnable

        For i = 0 To source.Rejection.AddressRangeList.Count - 1
            targetIPFilteringRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
        Next

        targetIPFilteringRejection = Nothing

        targetIPFiltering = Nothing
        Return dest
    End Function

    ''' <summary>
    ''' ListItemを変換します
    ''' </summary>
    ''' <param name="sourceList">Listの要素</param>
    ''' <returns>変換後のListの要素</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Always returns a new 4.1 range, with Index, StartAddress and EndAddress copied as they
        ' stand and no checks.
        Dim targetList As New DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim targetAddressRange As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        targetAddressRange = targetList
        targetAddressRange.Index = sourceList.Index
        targetAddressRange.StartAddress = sourceList.StartAddress
        targetAddressRange.EndAddress = sourceList.EndAddress
        targetAddressRange = Nothing

        Return targetList
    End Function
End Class
End Namespace
