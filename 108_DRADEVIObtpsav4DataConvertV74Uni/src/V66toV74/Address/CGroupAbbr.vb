Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Imports KON_V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Imports KON_V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V66toV74.Address
''' <summary>
''' Converts V66 destination groups to V74 one for one, with no send-mode filter and in source
''' order.
''' </summary>
Public Class CGroupAbbr

  ''' <summary>
  ''' Convert GroupAbbr Collection from unit of V66 to unit of V74.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="sourceList">Source GroupAbbr Collection</param>
  ''' <returns>Converted GroupAbbr Collection</returns>
  ''' <remarks></remarks>
  Public Shared Function Convert(ByVal sourceList As KON_V66.Device.Address.CGroupAbbrCollection) _
                          As KON_V74.Device.Address.CGroupAbbrCollection

    Dim CollectionDest As New KON_V74.Device.Address.CGroupAbbrCollection

    For Each SourceColItem As KON_V66.Device.Address.CGroupAbbr In sourceList
      CollectionDest.Add(Convert(SourceColItem))
    Next

    Return CollectionDest

  End Function

  ''' <summary>
  ''' Convert Single GroupAbbr Item from unit of V66 to unit of V74.
  ''' Metod is Description.
  ''' </summary>
  ''' <param name="source">Source GroupAbbr Item</param>
  ''' <returns>Converted GroupAbbr Item</returns>
  ''' <remarks></remarks>
  Public Shared Function Convert(ByVal source As KON_V66.Device.Address.CGroupAbbr) _
                          As KON_V74.Device.Address.CGroupAbbr

    Dim Dest As New KON_V74.Device.Address.CGroupAbbr
    ' Defaults first, so V74 fields not assigned below keep their default values.
    Dest.SetDefault(True)

    Dest.GroupAbbrNo = source.GroupAbbrNo
    Dest.Name = source.Name
    Dest.SendGroup = source.SendGroup

    ' A new list is built and filled entry by entry, so dest never shares the source list, and
    ' entry order is kept.
    Dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CAbbrNoList
    For Each AbbrNo As String In source.AbbrNoList
      Dest.AbbrNoList.Add(AbbrNo)
    Next

    Dest.Model = source.Model
    ' All three ReferLicence values come from the source, unlike CAbbr.ConvertItem, which forces
    ' the type and group number.
    Dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
    Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
    Dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

    ' Mapped last so the edit state always follows the source.
    Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

    Return Dest

  End Function
End Class
End Namespace
