' Converts group abbreviation entries from V612 to V60 objects by explicit member copying. The
' collection overload converts every entry in order with no filtering. The item overload starts
' from a defaulted V60 object, copies each member and finally derives the edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Imports DefDataObj60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address
Imports DefDataObj = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Namespace V612toV60.Address
Public Class CGroupAbbr

#Region "Public Method(メソッド)ー[Public Function]ー"
#Region "Convert Method"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CGroupAbbrCollection 型オブジェクトを簡素化した上で、指定されたデータ構造のCGroupAbbrCollection 型オブジェクトを返す
    '''   簡素化にてNOT_USE状態のデータは削除される
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元のCGroupAbbrCollection 型オブジェクト</param>
    ''' <returns>変換先のCGroupAbbrCollection 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DefDataObj.CGroupAbbrCollection) As DefDataObj60.CGroupAbbrCollection

        Dim destList As New DefDataObj60.CGroupAbbrCollection
        For Each item As DefDataObj.CGroupAbbr In sourceList
            destList.Add(Convert(item))
        Next

        Return destList

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CGroupAbbr 型オブジェクトを元に、指定されたデータ構造のCGroupAbbr 型オブジェクトを返す
    ''' </summary>
    ''' <param name="source">[IN]変換元のCGroupAbbr 型オブジェクト</param>
    ''' <returns>変換先のCGroupAbbr 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DefDataObj.CGroupAbbr) As DefDataObj60.CGroupAbbr

        '-- 変換先を生成しておく。
        Dim dest As New DefDataObj60.CGroupAbbr
        ' SetDefault(True) runs first, so V60 members not copied below keep what it set.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup
        ' A new list is created and filled string by string in source order, so the V60 entry does
        ' not share the V612 list object. An empty source list gives an empty list.
        dest.AbbrNoList = New DefDataObj60.Parameter.CAbbrNoList
        For Each item As String In source.AbbrNoList
            dest.AbbrNoList.Add(item)
        Next

        dest.Model = source.Model
        ' Unlike CAbbr.ConvertItem, all three reference-licence values come from the source rather
        ' than being fixed.
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


        ' Set last, deriving the V60 flag from the V612 one through CCommon.GetEditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

#End Region

End Class
End Namespace
