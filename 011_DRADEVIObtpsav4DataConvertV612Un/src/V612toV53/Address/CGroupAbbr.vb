' Converts V612 group abbreviated-address entries to V53 using explicit assignments rather than
' reflection. The list overload maps each source group one-to-one through the item overload. The
' item overload starts from defaults, copies the group number, name, send group, member
' abbreviation numbers, model and reference-licence fields, and then maps the edit flag.
Namespace V612toV53.Address
    Public Class CGroupAbbr
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As _
            DataObjectV612.Device.Address.CGroupAbbrCollection) As _
            DataObjectV53.Device.Address.CGroupAbbrCollection
            ' No filtering is applied: the output has exactly as many groups as the source, in the
            ' same order.
            Dim lstDestGroupList As New DataObjectV53.Device.Address.CGroupAbbrCollection
            For Each objSource As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                lstDestGroupList.Add(CGroupAbbr.Convert(objSource))
            Next
            Return lstDestGroupList
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As _
            DataObjectV612.Device.Address.CGroupAbbr) As _
            DataObjectV53.Device.Address.CGroupAbbr

            ' SetDefault(True) runs first, so any V53 property not assigned below keeps its
            ' default value.
            Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
            'デフォルト設定 
            dest.SetDefault(True)

            'プロパティ数が少ないので、すべてコード記述
            '非公開項目は変換対象外
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            'Listについては、要素がひとつでもあるならADDする
            dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
            ' AbbrNoList was just replaced with a fresh list, so members are appended in source
            ' order with no duplicate check. An empty source list leaves an empty list, not
            ' Nothing.
            Dim strAbbr As String
            For Each strAbbr In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbr)
            Next
            dest.Model = source.Model
            ' The existing ReferLicence object on dest is reused, and all three fields come from
            ' the source. This differs from CAbbr.ConvertItem, which forces the usage mode and
            ' group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' 編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '設定値
            Return dest
        End Function
    End Class
End Namespace
