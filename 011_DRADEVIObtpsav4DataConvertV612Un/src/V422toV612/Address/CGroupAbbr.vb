' Converts address book groups from the V422 to the V612 data objects, either one at a time or a
' whole collection in source order. Each group starts from SetDefault values, then takes its
' number, name, send group, member numbers, model and reference licence from the source.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V422toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataOV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataO612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V422toV612.Address
    ''' <summary>
    ''' グループ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="sourceList">グループ情報</param>
        ''' <returns>Convert後の Object(v612)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert _
            (ByVal sourceList As DataOV422.Device.Address.CGroupAbbrCollection) _
                As DataO612.Device.Address.CGroupAbbrCollection

            Dim destList As New DataO612.Device.Address.CGroupAbbrCollection

            For Each item As DataOV422.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList

        End Function


        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">グループ情報</param>
        ''' <returns>Convert後の Object(v612)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert _
            (ByVal source As DataOV422.Device.Address.CGroupAbbr) _
                As DataO612.Device.Address.CGroupAbbr

            Dim dest As New DataO612.Device.Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is built and the member numbers are copied one by one, so the V612 group
            ' never shares the source's list. An empty source list yields an empty one.
            dest.AbbrNoList = New DataO612.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next
            dest.Model = source.Model


            ' Unlike address entries converted in CAbbr.ConvertItem, all three reference-licence
            ' fields come from the source here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            ' EditFlag goes through GetEditFlag because the two versions use different edit-flag
            ' enumerations.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class ' CGroupAbbr
End Namespace
