' Converts V32 group abbreviation entries to V31 ones, either one at a time or a whole collection
' in order. Each entry is built on a defaulted V31 object by explicit field assignments. The
' member list is copied into a new list, and the edit flag is mapped through CCommon.GetEditFlag.
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V31Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V32toV31.Common
Namespace V32toV31.Address
    Public Class CGroupAbbr
        Public Shared Function Convert(ByVal sourceList As V32Address.CGroupAbbrCollection) As V31Address.CGroupAbbrCollection

            Dim source As V32Address.CGroupAbbr
            Dim destList As New V31Address.CGroupAbbrCollection()

            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Unlike CAbbr.ConvertItem, this copies all three ReferLicence values from the source,
        ''' writing them into the ReferLicence object the defaulted dest already holds.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V32Address.CGroupAbbr) As V31Address.CGroupAbbr
            Dim dest As New V31Address.CGroupAbbr()
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is filled item by item, so dest never shares the source's list object.
            ' The numbers keep source order, and duplicates are kept.
            dest.AbbrNoList = New V31Address.Parameter.CAbbrNoList
            Dim AbbrNumber As String
            For Each AbbrNumber In source.AbbrNoList
                dest.AbbrNoList.Add(AbbrNumber)
            Next

            dest.Model = source.Model
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
