' Converts V41 group abbreviation entries into V55 ones. The collection overload passes every item
' to the single-item overload. That overload gives a new V55 object default values, copies each
' field explicitly (including the member number list and the referral licence settings), and maps
' EditFlag through CCommon.GetEditFlag.
Option Strict On

Namespace V41toV55.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' Version41から55への情報の変換
    ''' 全プロパティを複製
    ''' </summary>
    ''' <param name="source">複製元Collection</param>
    ''' <returns>複製先Collection</returns>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbrCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbrCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function
    ''' <summary>
    ''' Version41から55への情報の変換
    ''' 全プロパティを複製
    ''' </summary>
    ''' <param name="source">複製元単体</param>
    ''' <returns>複製先単体</returns>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CGroupAbbr
        'デフォルト値を設定
        dest.SetDefault(True)

        '直接コピー
        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is built and filled entry by entry, so the V55 group never holds the V41 list
        ' object. An empty source list gives an empty but non-null list.
        dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter.CAbbrNoList
        Dim strAbbrNo As String
        For Each strAbbrNo In source.AbbrNoList
            dest.AbbrNoList.Add(strAbbrNo)
        Next

        dest.Model = source.Model


        ' Unlike CAbbr.ConvertItem, all three referral licence values come from the source. They
        ' are written into the ReferLicence object already on dest.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        'EditFlagを設定
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class
End Namespace
