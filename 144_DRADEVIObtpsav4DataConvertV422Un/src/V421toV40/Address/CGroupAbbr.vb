' Converts V421 group-address records into V40 ones with no filtering; the collection overload
' converts each entry in order. Each item starts from defaults, copies its fields by hand,
' rebuilds its member AbbrNo list as strings and ends with GetEditFlag's mapped flag.
Namespace V421toV40.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CGroupAbbrCollection) As DataObjectV40.Device.Address.CGroupAbbrCollection
            Dim list As New DataObjectV40.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DataObjectV421.Device.Address.CGroupAbbr In sourceList
                list.Add(Convert(sourceItem))
            Next

            Return list
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CGroupAbbr) As DataObjectV40.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV40.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            '' それぞれの動作モードに応じて差分を作成する
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built instead of reusing the default one, and each entry is turned
            ' into a string with CStr before it is added, keeping entry order.
            dest.AbbrNoList = New DataObjectV40.Device.Address.Parameter.CAbbrNoList
            For Each obj As Object In source.AbbrNoList
                Dim strAbbrNo As String = CStr(obj)
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model
            ' All three licence fields come from the source here, whereas the abbreviated-address
            ' conversion forces level-only and group "0".
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest
        End Function

    End Class

End Namespace
