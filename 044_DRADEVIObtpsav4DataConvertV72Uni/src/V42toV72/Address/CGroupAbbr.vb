' Converts V42 group address entries into V72 ones, either singly or for a whole list, with one
' output per input in source order. Each V72 group starts from SetDefault(True). It then receives
' the group number, name, send group, model, the three reference-licence fields and a rebuilt
' member list, and its EditFlag is mapped through Common.CCommon.GetEditFlag.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V42toV72.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As V42.Address.CGroupAbbrCollection) As V72.Address.CGroupAbbrCollection
            Dim dest As New V72.Address.CGroupAbbrCollection()
            For Each entry As V42.Address.CGroupAbbr In sourceList
                dest.Add(CGroupAbbr.Convert(entry))
            Next
            Return dest
        End Function

        Public Shared Function Convert(ByVal source As V42.Address.CGroupAbbr) As V72.Address.CGroupAbbr
            Dim dest As New V72.Address.CGroupAbbr()


            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list replaces whatever SetDefault left, and the member abbreviation numbers
            ' are appended as strings in source order, duplicates included.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.Parameter.CAbbrNoList()

            For Each entry As String In source.AbbrNoList
                dest.AbbrNoList.Add(entry)
            Next

            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
