' Converts V74 group-abbreviation entries into V613 ones by copying each member explicitly rather
' than by reflection. The collection overload feeds each source entry through the item overload in
' order.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address

Namespace V74toV613.Address

    Public Class CGroupAbbr

#Region "Method - Convert List -"

        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection

            Dim destList As New CGroupAbbrCollection

            For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV613.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV613.Device.Address.CGroupAbbr

            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A fresh list is built and filled string by string, so the result does not share the
            ' source's AbbrNoList object, and an empty source list gives an empty one.
            dest.AbbrNoList = New DataObjectV613.Device.Address.Parameter.CAbbrNoList
            For Each destItem As String In source.AbbrNoList
                dest.AbbrNoList.Add(destItem)
            Next
            dest.Model = source.Model
            ' Unlike the abbreviation converters, all three licence values are taken from the
            ' source. They are written into the ReferLicence object that dest already holds after
            ' SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
