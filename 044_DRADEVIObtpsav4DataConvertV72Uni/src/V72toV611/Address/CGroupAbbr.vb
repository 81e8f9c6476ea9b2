' Converts V72 short group address entries into V611 ones, either a whole collection or a single
' entry. The collection overload calls the single-entry overload for each source item and keeps
' their order. The single-entry overload starts from a defaulted object, copies fields one by one,
' and derives the edit flag last.
Namespace V72toV611.Address

    ''' <summary>
    ''' 短縮グループアドレス用コンバータ
    ''' </summary>
    Public Class CGroupAbbr

        ' <summary>
        ' テーブルデータオブジェクトを作成(移行)
        ' </summary>
        ' <param name="sourceList">移行元テーブル</param>
        ' <returns>テーブルデータオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CGroupAbbrCollection) _
        As DataObjectV611.Device.Address.CGroupAbbrCollection
            'テーブルデータオブジェクトの生成
            Dim destList As New DataObjectV611.Device.Address.CGroupAbbrCollection

            Dim item As DataObjectV72.Device.Address.CGroupAbbr

            For Each item In sourceList
                'データオブジェクト作成(移行)
                destList.Add(Convert(item))

            Next

            Return destList
        End Function

        ' <summary>
        ' データオブジェクトを作成(移行)
        ' </summary>
        ' <param name="source">移行元データオブジェクト</param>
        ' <returns>データオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CGroupAbbr) _
        As DataObjectV611.Device.Address.CGroupAbbr
            Dim item As New DataObjectV611.Device.Address.CGroupAbbr
            'データオブジェクトに全項目をデフォルト値で初期化する
            item.SetDefault(True)

            'データの移行
            With item
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' The number list is a new object filled with each source string in order, so the
                ' result never shares a list with the source; a source list that is Nothing would
                ' make the For Each throw.
                .AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList
                For Each AbbrNo As String In source.AbbrNoList
                    .AbbrNoList.Add(AbbrNo)
                Next
                .Model = source.Model
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

                ' EditFlag is mapped through GetEditFlag rather than copied, because the V72 and
                ' V611 flags are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return item
        End Function

    End Class
End Namespace
