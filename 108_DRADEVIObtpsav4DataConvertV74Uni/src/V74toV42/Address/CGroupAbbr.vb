Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV42.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter

Namespace V74toV42.Address
''' <summary>
''' Converts V74 destination groups to V42, one output per source in the same order, with no
''' filtering.
''' </summary>
Public Class CGroupAbbr
    ''' <summary>
    ''' リストの変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換先リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV42.Device.Address.CGroupAbbrCollection
        Dim temp As New DataObjectV42.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
            temp.Add(Convert(source))
        Next

        Return temp
    End Function

    ''' <summary>
    ''' 単一項目の変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV42.Device.Address.CGroupAbbr
        Dim temp As New DataObjectV42.Device.Address.CGroupAbbr()
        temp.SetDefault(True)

        temp.GroupAbbrNo = source.GroupAbbrNo
        temp.Name = source.Name

        temp.SendGroup = source.SendGroup

        ' A new V42 list is built and filled in source order, so the result does not reuse the V74
        ' list object.
        temp.AbbrNoList = New DataObjectV42.Device.Address.Parameter.CAbbrNoList
        For Each value As String In source.AbbrNoList
            temp.AbbrNoList.Add(value)
        Next
        temp.Model = source.Model
        ' Unlike CAbbr.ConvertItem, all three reference-licence values are taken from the source
        ' unchanged.
        temp.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        temp.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        temp.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        temp.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return temp
    End Function
End Class
End Namespace
