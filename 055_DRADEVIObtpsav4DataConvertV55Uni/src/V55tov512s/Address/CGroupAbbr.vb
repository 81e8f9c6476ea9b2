' Converts V55 group address entries into V512s ones, one output per input, in the same order and
' with no filtering. Each entry starts from SetDefault(True) defaults, then has its fields copied
' explicitly, with the EditFlag translated by Common.CCommon.GetEditFlag.
Option Strict Off
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V55tov512s.Address
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV512s.Device.Address.CGroupAbbrCollection
        Dim dataObjGroupAbbrNV55Collection As DataObjectV512s.Device.Address.CGroupAbbrCollection
        Dim DataObjGroupAbbrNV55 As DataObjectV55.Device.Address.CGroupAbbr

        dataObjGroupAbbrNV55Collection = New DataObjectV512s.Device.Address.CGroupAbbrCollection

        For Each DataObjGroupAbbrNV55 In sourceList
            dataObjGroupAbbrNV55Collection.Add(Convert(DataObjGroupAbbrNV55))
        Next
        Convert = dataObjGroupAbbrNV55Collection
    End Function
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV512s.Device.Address.CGroupAbbr
        Dim dataObjGroupAbbrNV55 As DataObjectV512s.Device.Address.CGroupAbbr

        dataObjGroupAbbrNV55 = New DataObjectV512s.Device.Address.CGroupAbbr

        ' Defaults come first so the explicit copies below override them; any field not assigned
        ' here keeps its default.
        dataObjGroupAbbrNV55.SetDefault(True)

        'グループ宛先番号
        dataObjGroupAbbrNV55.GroupAbbrNo = source.GroupAbbrNo

        '名称
        dataObjGroupAbbrNV55.Name = source.Name

        '代行送信
        dataObjGroupAbbrNV55.SendGroup = source.SendGroup

        '宛先番号リスト
        dataObjGroupAbbrNV55.AbbrNoList = New DataObjectV512s.Device.Address.Parameter.CAbbrNoList
        ' A new list is built and each number copied in order, so the result does not share the
        ' source list; an empty source list leaves it empty.
        Dim strAbbrNo As String
        For Each strAbbrNo In source.AbbrNoList
            dataObjGroupAbbrNV55.AbbrNoList.Add(strAbbrNo)
        Next

        '機種固有情報エリア
        dataObjGroupAbbrNV55.Model = source.Model

        '権限参照設定
        dataObjGroupAbbrNV55.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        ' Together with the group number above, all three licence fields come from source, unlike
        ' CAbbr.ConvertItem, which fixes two of them. They are written into the ReferLicence the
        ' new object already holds.
        dataObjGroupAbbrNV55.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dataObjGroupAbbrNV55.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        dataObjGroupAbbrNV55.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Convert = dataObjGroupAbbrNV55

    End Function
End Class
End Namespace
