' Converts V511s group abbreviation entries into V72 entries by copying each field explicitly onto
' a V72 object that already holds defaults. The list overload converts every entry in order with
' no filtering, and each result ends with its edit flag translated through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V511stoV72.Common

Namespace V511stoV72.Address
  Public Class CGroupAbbr


    Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbrCollection
      Dim destList As New DataObjectV72.Device.Address.CGroupAbbrCollection

      For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr In sourceList
        destList.Add(Convert(item))
      Next

      Return destList
    End Function

    Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CGroupAbbr
      Dim dest As New DataObjectV72.Device.Address.CGroupAbbr
      dest.SetDefault(True)
      dest.GroupAbbrNo = source.GroupAbbrNo
      dest.Name = source.Name
      dest.SendGroup = source.SendGroup
      ' A new list is created and filled one string at a time, so the V72 entry holds its own copy
      ' of the member numbers instead of sharing the source list.
      dest.AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
      Dim str As String
      For Each str In source.AbbrNoList
        dest.AbbrNoList.Add(str)
      Next

      dest.Model = source.Model
      ' Unlike the abbreviation conversion in ConvertItem, all three reference licence values here
      ' are taken from the source.
      dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
      dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
      dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

      dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

      Return dest
    End Function


  End Class
End Namespace
