' Converts group abbreviation entries from the DataObjectV55 model to DataObjectV421. The list
' overload maps each entry through the single-entry overload, which starts from a defaulted
' destination, copies the group number, name, send group, model and referral licence members, and
' copies the abbreviation number list string by string.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.Common

Namespace V55toV421.Address
'**************************************************
'*グループの略表データ
'**************************************************
Public Class CGroupAbbr

    Public Shared Shadows Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV421.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV421.Device.Address.CGroupAbbrCollection

        For Each item As DataObjectV55.Device.Address.CGroupAbbr In sourceList
            ' Gives one output per input, in source order; an empty source gives an empty
            ' collection.
            destList.Add(Convert(item))
        Next
        Convert = destList
    End Function
    Public Shared Shadows Function Convert( _
            ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV421.Device.Address.CGroupAbbr

        Dim dest As New DataObjectV421.Device.Address.CGroupAbbr
        dest.SetDefault(True)
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        ' A new CAbbrNoList is built and filled rather than assigning the source's list, so the
        ' two lists are separate objects.
        dest.AbbrNoList = New CAbbrNoList
        For Each item As String In source.AbbrNoList
            dest.AbbrNoList.Add(item)
        Next

        dest.Model = source.Model
        ' All three referral licence values are copied from the source here, unlike
        ' CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        '編集区分
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Convert = dest
    End Function
End Class
End Namespace
