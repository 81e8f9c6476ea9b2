' Converts V54 group abbreviation entries into V72 ones, one at a time or as a whole collection,
' by copying fields explicitly on top of SetDefault(True) values. The collection overload keeps
' every entry in order and passes each to the single-item overload, which also maps the edit flag
' through Common.CCommon.GetEditFlag.
Option Strict On
Option Explicit On

Namespace V54toV72.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' 投入されたコレクションの全アイテムを変換する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV54.Device.Address.CGroupAbbrCollection) As DataObjectV72.Device.Address.CGroupAbbrCollection
            Dim result As New DataObjectV72.Device.Address.CGroupAbbrCollection
            For Each oldItem As DataObjectV54.Device.Address.CGroupAbbr In sourceList
                result.Add(Convert(oldItem))
            Next

            Return result
        End Function

        ''' <summary>
        ''' 単一のアイテムを変換する。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV54.Device.Address.CGroupAbbr) As DataObjectV72.Device.Address.CGroupAbbr
            Dim result As New DataObjectV72.Device.Address.CGroupAbbr
            ' Defaults are applied before the copies, so fields not assigned here keep their V72
            ' default values.
            result.SetDefault(True)

            With result

                '単語番号
                .GroupAbbrNo = source.GroupAbbrNo
                '単語名
                .Name = source.Name

                .SendGroup = source.SendGroup

                ' AbbrNoList is replaced by a new list, and every source member string is appended
                ' in source order, so the V72 list holds the same members.
                .AbbrNoList = New DataObjectV72.Device.Address.Parameter.CAbbrNoList
                For Each item As String In source.AbbrNoList
                    .AbbrNoList.Add(item)
                Next

                .Model = source.Model

                'ReferLicence
                .ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            End With

            '編集フラグの変換 2012/02/14
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function

    End Class
End Namespace
