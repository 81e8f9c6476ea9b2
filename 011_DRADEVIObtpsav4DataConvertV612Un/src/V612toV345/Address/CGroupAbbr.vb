' Converts V612 group-address entries into new V345 objects, one at a time or as a whole
' collection, copying fields by hand. The collection overload passes every item to the single-item
' overload with no filtering and keeps source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV345.Common
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V612toV345.Address
    Public Class CGroupAbbr

        Public Shared Function Convert( _
            ByVal sourceList As V612.Device.Address.CGroupAbbrCollection) _
         As V345.Device.Address.CGroupAbbrCollection
            Dim dest As New V345.Device.Address.CGroupAbbrCollection

            For Each child As V612.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(child))
            Next

            Return dest

        End Function

        Public Shared Function Convert( _
            ByVal source As V612.Device.Address.CGroupAbbr) _
        As V345.Device.Address.CGroupAbbr
            Dim dest As New V345.Device.Address.CGroupAbbr
            ' Defaults are applied first, so any property not assigned below keeps the value
            ' SetDefault(True) gave it.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' AbbrNoList is replaced by a new list and refilled from the source, so it holds only
            ' the source numbers, in source order.
            dest.AbbrNoList = New V345.Device.Address.Parameter.CAbbrNoList

            Dim abbrNo As String
            For Each abbrNo In source.AbbrNoList
                dest.AbbrNoList.Add(abbrNo)
            Next

            dest.Model = source.Model
            ' Unlike the CAbbr conversion, all three licence values are copied from the source and
            ' none is fixed.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The edit flag is mapped through CCommon.GetEditFlag rather than assigned directly.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
