' Converts address-group entries from the V53 model to V50 by copying each member explicitly,
' either one entry at a time or as a whole collection; the collection overload keeps order and
' converts every entry.
Imports BaseV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports BaseV55 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports ModelConvert = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV50.Common.CCommon

Namespace V53toV50.Address

Public Class CGroupAbbr

#Region "オブジェクトの生成"

    Public Shared Function Convert(ByVal sourceList As BaseV55.Device.Address.CGroupAbbrCollection) As BaseV50.Device.Address.CGroupAbbrCollection
        Dim dest As New BaseV50.Device.Address.CGroupAbbrCollection
        For Each source As BaseV55.Device.Address.CGroupAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Return dest
    End Function

    Public Shared Function Convert(ByVal source As BaseV55.Device.Address.CGroupAbbr) As BaseV50.Device.Address.CGroupAbbr
        Dim dest As New BaseV50.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new list replaces any list set by SetDefault, and the source numbers are then appended
        ' in source order, so the result holds exactly the source's entries.
        dest.AbbrNoList = New BaseV50.Device.Address.Parameter.CAbbrNoList

        For Each abbr As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbr)
        Next

        dest.Model = source.Model
        ' All three reference-licence values come from the source here, unlike abbreviated
        ' entries, whose use mode and group number are fixed.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


        ' 編集結果フラグ
        dest.EditFlag = ModelConvert.GetEditFlag(source.EditFlag)
        Return dest
    End Function

#End Region

End Class
End Namespace
