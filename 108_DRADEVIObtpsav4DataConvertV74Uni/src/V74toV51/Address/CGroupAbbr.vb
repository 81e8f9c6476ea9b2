Namespace V74toV51.Address
    ''' <summary>
    ''' Converts V74 address groups to V51 by copying a fixed set of fields onto a defaulted V51
    ''' group, not by reflection.
    ''' </summary>
    Public Class CGroupAbbr

        '----------------------------------------------------------------------------------------------
        '　機能：アドレス帳グループ項目を全件変換する
        ' 引数：V74 UnityObject
        ' 戻値：V51 UnityObject
        ' 特記：変換したいV74アドレス帳の属性はV51では許容されないため、V51デフォルト値を設定する
        '----------------------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV51.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV51.Device.Address.CGroupAbbrCollection

            'For each all items, convert to V51 item
            For Each sourceItem As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                ' Every group is converted in source order, with no send-mode filtering.
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        '----------------------------------------------------------------------------------------------
        '　機能：アドレス帳グループ項目を個別変換する
        ' 引数：V74 UnityObject
        ' 戻値：V51 UnityObject
        ' 特記：変換したいV74アドレス帳グループの属性はV51では許容されないため、V51デフォルト値を設定する
        '----------------------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV51.Device.Address.CGroupAbbr
            ' SetDefault runs before the copies below, so any field not copied keeps its V51
            ' default.
            Dim dest As New DataObjectV51.Device.Address.CGroupAbbr

            'V51 Default Values
            'NOTE: GroupがReferGroupNo = 0 でないと、V51画面で表示されない。（MCS_NGにならないだけマシか？）
            dest.SetDefault(True)

            '----------------------------
            'V74 Object -> V51 Object Copy same values.
            '----------------------------
            'コピーしたい情報を指定
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name

            dest.SendGroup = source.SendGroup

            ' A new list replaces the default one. Member numbers are copied as strings in source
            ' order with duplicates kept, and an empty source list gives an empty list.
            dest.AbbrNoList = New DataObjectV51.Device.Address.Parameter.CAbbrNoList

            For Each listData As String In source.AbbrNoList
                dest.AbbrNoList.Add(listData)
            Next

            dest.Model = source.Model

            ' Unlike address entries, group access settings are taken from the source as they
            ' stand.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '----------------------------
            ' Set V51 only properties
            '----------------------------
            '(No Copy Properties)

            '----------------------------
            ' Edit Flag
            '----------------------------
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
