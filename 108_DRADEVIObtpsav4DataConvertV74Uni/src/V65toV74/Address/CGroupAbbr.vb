' Converts V65 group-abbreviation address entries into their V74 form, either a whole collection
' or a single entry. The collection overload builds a new V74 collection in source order and
' passes each entry through the single-entry overload. That overload starts from V74 defaults and
' then copies the V65 fields across.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Namespace V65toV74.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr In sourceList
            destList.Add(CGroupAbbr.Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
        Dim sgItem As String


        ' Defaults are applied first so that V74 fields with no V65 counterpart keep their default
        ' values, and the assignments below overwrite the rest.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new list is built and each abbreviation number string is copied into it, so the V74
        ' entry holds its own list object rather than the V65 one.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CAbbrNoList
        For Each sgItem In source.AbbrNoList
            dest.AbbrNoList.Add(sgItem)
        Next

        dest.Model = source.Model
        'ここから、v3.3, v4.0 での変更
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
        ' GetEditFlag maps the edit flag from the V65 enum to the V74 enum instead of assigning it
        ' directly.
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V65toV74.Common.CCommon.GetEditFlag(source.EditFlag)
        Return (dest)
    End Function

End Class
End Namespace
