' Copies V74 group-address entries into new V511s objects, either one entry or a whole collection.
' The collection overload walks the source in order and appends one converted entry per source
' entry, so the output matches the input in order and count. Each entry starts from
' SetDefault(True) defaults and then takes the source fields, a copied list of abbreviation
' numbers and an edit flag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address

Namespace V74toV511s.Address
Public Class CGroupAbbr
    ''' <summary>
    ''' Create a empty object.
    ''' </summary>
    ''' <param name="sourceList">Object for copying.</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV511s.Device.Address.CGroupAbbrCollection

        Dim objListNew As New DataObjectV511s.Device.Address.CGroupAbbrCollection
        Dim objOld As DataObjectV74.Device.Address.CGroupAbbr

        For Each objOld In sourceList
            objListNew.Add(CGroupAbbr.Convert(objOld))
        Next

        Return objListNew

    End Function

    ''' <summary>
    ''' Create a empty object.
    ''' </summary>
    ''' <param name="source">Object for copying.</param>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV511s.Device.Address.CGroupAbbr
        Dim Dest As New DataObjectV511s.Device.Address.CGroupAbbr
        Dest.SetDefault(True)

        Dest.GroupAbbrNo = source.GroupAbbrNo
        Dest.Name = source.Name
        Dest.SendGroup = source.SendGroup

        ' A new list is built instead of sharing the source's list object, so adding to or
        ' removing from one list later leaves the other unchanged; the strings are added in source
        ' order.
        Dest.AbbrNoList = New CAbbrNoList
        For Each strElement As String In source.AbbrNoList
            Dest.AbbrNoList.Add(strElement)
        Next

        Dest.Model = source.Model
        Dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        Dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        '編集フラグのコピー
        Dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
        Return Dest
    End Function
End Class
End Namespace
