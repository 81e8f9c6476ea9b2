' Converts V55 fax group entries (CGroupAbbr) into V611 ones, one new object per source and in the
' same order. Each group starts from defaults and then receives an explicit copy of its number,
' name, send group, member list, model and reference licence, with its edit flag set through
' GetEditFlag. Unlike CAbbr.ConvertItem, all three licence fields are taken from the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V55toV611.Common.CCommon

Namespace V55toV611.Address

''' <summary>
''' CGroupAbbr（ファクス）のバージョン変換
''' </summary>
''' <remarks></remarks>
Public Class CGroupAbbr
    ''' <summary>
    ''' グループ情報のバージョン変換
    ''' </summary>
    ''' <param name="sourceList">変換元CGroupAbbrコレクション</param>
    ''' <returns>変換後CGroupAbbrコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV611.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV611.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV55.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function


    ''' <summary>
    ''' グループ情報のバージョン変換
    ''' </summary>
    ''' <param name="source">変換元CGroupAbbr</param>
    ''' <returns>変換後CGroupAbbr</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV611.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV611.Device.Address.CGroupAbbr

        dest.SetDefault(True)

        ' デフォルト設定後、設定されているプロパティのコピー
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' The destination gets its own member list object, filled number by number, so later
        ' changes to either list do not affect the other.
        dest.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList()
        Dim tempAbbrNo As String
        For Each tempAbbrNo In source.AbbrNoList
            dest.AbbrNoList.Add(tempAbbrNo)
        Next
        dest.Model = source.Model
        ' Writing into ReferLicence relies on SetDefault(True) having left dest with a
        ' ReferLicence object.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        ' 追加・編集・削除フラグの変更
        dest.EditFlag = GetEditFlag(source.EditFlag)

        ' 戻る
        Return dest

    End Function
End Class
End Namespace
