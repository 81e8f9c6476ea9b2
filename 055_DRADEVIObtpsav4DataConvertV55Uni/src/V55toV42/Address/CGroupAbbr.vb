' Converts V55 group abbreviated-address entries into new V42 entries, singly or a whole
' collection at a time, by copying named fields onto a defaulted V42 entry and mapping the edit
' flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports V42_Common = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V55_Common = DRADEVIO.bt.psa.v4.DataObjectV55

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV42.Common

Namespace V55toV42.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As V55_Common.Device.Address.CGroupAbbrCollection) As V42_Common.Device.Address.CGroupAbbrCollection
            Dim destList As V42_Common.Device.Address.CGroupAbbrCollection = New V42_Common.Device.Address.CGroupAbbrCollection

            For Each src As V55_Common.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(src))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Only the fields named below are copied; anything else on the V42 entry keeps the value
        ''' SetDefault gave it.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V55_Common.Device.Address.CGroupAbbr) As V42_Common.Device.Address.CGroupAbbr
            Dim dest As V42_Common.Device.Address.CGroupAbbr

            dest = New V42_Common.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new list is built and filled one number at a time in source order, so the V42
            ' entry does not hold the V55 list object; duplicate numbers are kept.
            dest.AbbrNoList = New V42_Common.Device.Address.Parameter.CAbbrNoList

            For Each abbr As String In source.AbbrNoList
                dest.AbbrNoList.Add(abbr)
            Next

            dest.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source here.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
