' Converts V52 group entries to V611 by explicit field copies. The collection overload converts
' every entry in order through the single-item overload, which starts from defaults and then
' overwrites each field.
Option Explicit On
Option Strict On
Namespace V52toV611.Address

    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV611.Device.Address.CGroupAbbrCollection

            For Each item As DataObjectV52.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV611.Device.Address.CGroupAbbr


            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList

            ' Numbers are added one by one to a new list, so the V611 group keeps the source order
            ' in a list object of its own.
            For Each str As String In source.AbbrNoList
                dest.AbbrNoList.Add(str)
            Next

            dest.Model = source.Model

            ' Every ReferLicence field is copied from the source here, whereas CAbbr.ConvertItem
            ' fixes the level mode and the group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
