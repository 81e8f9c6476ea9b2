' Converts V52 group abbreviation entries to V55 one at a time, copying each field explicitly and
' mapping the edit flag through CCommon.GetEditFlag; the collection overload keeps source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV55.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.Common

Namespace V52toV55.Address
  Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CGroupAbbrCollection) As DataObjectV55.Device.Address.CGroupAbbrCollection
      Dim list As New DataObjectV55.Device.Address.CGroupAbbrCollection
      For Each data As DataObjectV52.Device.Address.CGroupAbbr In sourceList
        list.Add(Convert(data))
      Next
      Return list
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CGroupAbbr) As DataObjectV55.Device.Address.CGroupAbbr
      Dim dest As New DataObjectV55.Device.Address.CGroupAbbr
      dest.SetDefault(True)
      dest.GroupAbbrNo = source.GroupAbbrNo
      dest.Name = source.Name
      dest.SendGroup = source.SendGroup
      ' A new number list is built and filled item by item, so the V55 entry never shares the
      ' source's list object and keeps its numbers in the same order.
      dest.AbbrNoList = New DataObjectV55.Device.Address.Parameter.CAbbrNoList
      For Each number As String In source.AbbrNoList
        dest.AbbrNoList.Add(number)
      Next
      dest.Model = source.Model

      ' Unlike CAbbr.ConvertItem, all three licence values are copied from the source here;
      ' dest.ReferLicence is written through, not replaced.
      dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      Return dest


    End Function

  End Class
End Namespace
