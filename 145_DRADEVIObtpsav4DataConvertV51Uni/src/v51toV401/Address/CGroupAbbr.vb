' Converts V51 group-abbreviation records into new V401 records, either one at a time or as a
' whole collection. The collection overload walks the source in order and appends one result per
' item through the item overload, so the output keeps the source's order and count. An empty
' source gives an empty collection.
Namespace v51toV401.Address

    Public Class CGroupAbbr

        '--- 変換ロジック ---
        Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV401.Device.Address.CGroupAbbrCollection
            Dim dest As New DataObjectV401.Device.Address.CGroupAbbrCollection
            For Each sourceItem As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(sourceItem))

            Next

            Return dest

        End Function

        Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV401.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV401.Device.Address.CGroupAbbr
            ' Defaults are applied first, so every field copied below takes precedence over them.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A fresh list receives each string, so the result does not share the source's list
            ' object.
            dest.AbbrNoList = New DataObjectV401.Device.Address.Parameter.CAbbrNoList
            For Each strItem As String In source.AbbrNoList
                dest.AbbrNoList.Add(strItem)
            Next

            dest.Model = source.Model

            ' The licence fields are written one by one into dest's own ReferLicence object rather
            ' than replacing it.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = DataConvertV51.UnityToUnity.v51toV401.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
