' Converts V55 group address entries to V322 ones, either a whole collection or one entry at a
' time. The collection overload calls the item overload for each entry in source order, with no
' filtering. The item overload starts from SetDefault(True), copies the named fields explicitly,
' and sets EditFlag last from the source flag through GetEditFlag.
Namespace V55toV322.Address

    '*********************************************************************************
    ' Address Group (Group Destination)
    '*********************************************************************************
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV322.Device.Address.CGroupAbbrCollection
            Const METHOD_NAME As String = "Convert()"
            Dim sourceItem As DataObjectV55.Device.Address.CGroupAbbr
            Dim destList As New DataObjectV322.Device.Address.CGroupAbbrCollection

            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV322.Device.Address.CGroupAbbr
            Const METHOD_NAME As String = "Convert()"
            Dim dest As New DataObjectV322.Device.Address.CGroupAbbr
            ' Default value
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' Add AbbrNo to the list
            dest.AbbrNoList = New DataObjectV322.Device.Address.Parameter.CAbbrNoList
            Dim strAbbrNo As String
            For Each strAbbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model

            ' All three licence fields come from the source here, unlike CAbbr.ConvertItem, which
            ' fixes UseReferLicence and ReferGroupNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class

End Namespace 'DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV322.Address
