' Converts group address entries from DataObjectV50 to DataObjectV422, either one at a time or as
' a whole collection converted in order with nothing filtered out. Each entry starts from
' SetDefault(True) and has its fields copied explicitly. Its EditFlag is mapped through
' Common.CCommon.GetEditFlag.
Namespace V50toV422.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As DataObjectV422.Device.Address.CGroupAbbrCollection

            Dim returnList As New DataObjectV422.Device.Address.CGroupAbbrCollection
            For Each source As DataObjectV50.Device.Address.CGroupAbbr In sourceList
                returnList.Add(Convert(source))
            Next
            Return returnList

        End Function

        '   Function Name   : Convert
        '   Create Date     : 2008/07/03
        '   Function        : DataObjectV50„ÅÆGroupAbbr„ÇíDataObjectV422„ÅÆGroupAbbr„Å´Â§âÊèõ„Åô„Çã„ÄÇ
        '   Return Value    : DataObjectV422.Device.Address.CGroupAbbr
        '   Argument        : source    ÂºïÊï∞  DataObjectV50.Device.Address.CGroupAbbr
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) As DataObjectV422.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV422.Device.Address.CGroupAbbr

            ' GUIÂØæÂøúSTׂÆ8
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new AbbrNoList is created and filled one member at a time, so the result does not
            ' share the source's list. Members keep the source order, and an empty source list
            ' gives an empty list.
            dest.AbbrNoList = New DataObjectV422.Device.Address.Parameter.CAbbrNoList
            For Each strTemp As String In source.AbbrNoList
                dest.AbbrNoList.Add(strTemp)
            Next
            dest.Model = source.Model
            ' All three ReferLicence fields are copied from the source here, whereas the CAbbr
            ' conversion fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


            Return dest


        End Function

    End Class
End Namespace
