' Converts group entries from the V401 data objects to the V74 ones, either singly or for a whole
' collection. The collection overload walks the source in order and passes each entry to the
' single-item overload, so the result has the same count and order as the input. Each item is
' built fresh: defaults first, then the copied fields, the number list and the licence values, and
' last a mapped edit flag.
Namespace V401toV74.Address

    ''' <summary>
    ''' グルーブ情報変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 代入関数
        ''' </summary>
        ''' <param name="sourceList">変換元グルーブリスト</param>
        ''' <returns>変換後グルーブリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) As DataObjectV74.Device.Address.CGroupAbbrCollection
            Dim destGroupAbbr As DataObjectV74.Device.Address.CGroupAbbrCollection

            destGroupAbbr = New DataObjectV74.Device.Address.CGroupAbbrCollection()

            For Each sourceSubItem As DataObjectV401.Device.Address.CGroupAbbr In sourceList
                destGroupAbbr.Add(Convert(sourceSubItem))
            Next

            Return destGroupAbbr
        End Function

        ''' <summary>
        ''' 代入関数
        ''' </summary>
        ''' <param name="source">変換元グルーブ情報</param>
        ''' <returns>変換後グルーブ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) As DataObjectV74.Device.Address.CGroupAbbr
            Dim destGroupAbbr As DataObjectV74.Device.Address.CGroupAbbr

            destGroupAbbr = New DataObjectV74.Device.Address.CGroupAbbr

            ' Defaults are applied before any copy, so the assignments below override them and any
            ' member not assigned keeps its default.
            destGroupAbbr.SetDefault(True)
            destGroupAbbr.GroupAbbrNo = source.GroupAbbrNo
            destGroupAbbr.Name = source.Name
            destGroupAbbr.SendGroup = source.SendGroup

            ' A new list is created and filled entry by entry in source order, so the result does
            ' not hold the source's list object.
            destGroupAbbr.AbbrNoList = New DataObjectV74.Device.Address.Parameter.CAbbrNoList()

            For Each tmpItem As String In source.AbbrNoList
                destGroupAbbr.AbbrNoList.Add(tmpItem)
            Next

            destGroupAbbr.Model = source.Model

            '2012/01/13 Add Start
            'モデルＣの更新に伴うバージョン変換時の対応
            destGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            '2012/01/13 Add End
            destGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The two versions use different edit-flag enums, so the value is mapped through
            ' GetEditFlag instead of being assigned directly.
            destGroupAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return destGroupAbbr
        End Function

    End Class
End Namespace
