Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV345.Common

Namespace V74toV345.Address

    ''' <summary>
    '''   Converts the group address entries.
    ''' </summary>
    Public Class CGroupAbbr


        ''' <summary>
        ''' Convert the si 69 collection to the si 345 collection.
        ''' </summary>
        ''' <param name="sourceList">The sourceList as si 69 type.</param>
        ''' <returns>Return the new collection instance.</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) _
                                             As DataObjectV345.Device.Address.CGroupAbbrCollection

            Dim destlist As New DataObjectV345.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                destlist.Add(Convert(source))
            Next

            Return destlist
        End Function

        ''' <summary>
        ''' Convert the si 69 type to the si 345 type.
        ''' </summary>
        ''' <param name="source">The source as si 69 type.</param>
        ''' <returns>Return a new instance.</returns>
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) _
                                           As DataObjectV345.Device.Address.CGroupAbbr

            ' Defaults are set before the explicit copies, so fields not assigned below keep their
            ' default values.
            Dim dest As New DataObjectV345.Device.Address.CGroupAbbr
            dest.SetDefault(True)


            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is built, so dest does not share the source's list. Numbers keep their
            ' source order, and duplicates are kept.
            dest.AbbrNoList = New DataObjectV345.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model
            ' ReferLicence is copied field by field as it stands. CAbbr.ConvertItem, by contrast,
            ' forces Level and group 0.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
