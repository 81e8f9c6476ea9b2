' Converts V53 email group address entries into their V60 equivalents, either one at a time or as
' a whole collection. The collection overload creates a fresh V60 collection and feeds each source
' entry through the single-entry overload, so both share one field mapping. Each converted entry
' starts from V60 defaults before the V53 values are copied over it.
Option Explicit On 

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV60.Address

    '/// <summary>
    '/// Emailグループデータクラス
    '/// </summary>
    Public Class CGroupAbbr

        '/// <summary>
        '/// グループ設定のコレクションクラスのコンバート関数
        '/// </summary>
        '/// <param name="sourceList">変換するコレクションクラス</param>
        '/// <returns>変換されたコレクションクラス</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV60.Device.Address.CGroupAbbrCollection

            Dim destList As New DataObjectV60.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DataObjectV53.Device.Address.CGroupAbbr In sourceList

                ' Entries are added in source order, and an empty source list yields an empty
                ' collection.
                destList.Add(Convert(sourceItem))

            Next

            Return destList

        End Function 'Convert

        '/// <summary>
        '/// グループ設定クラスのコンバート関数
        '/// </summary>
        '/// <param name="source">変換する値</param>
        '/// <returns>変換された値</returns>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV60.Device.Address.CGroupAbbr

            Dim destination As New DataObjectV60.Device.Address.CGroupAbbr

            ' Defaults are applied first so that V60 fields with no V53 counterpart still hold
            ' defined values.
            destination.SetDefault(True)

            destination.GroupAbbrNo = source.GroupAbbrNo
            destination.Name = source.Name
            destination.SendGroup = source.SendGroup

            ' A fresh V60 list is created and each abbreviation number string is added to it in
            ' source order.
            destination.AbbrNoList = New DataObjectV60.Device.Address.Parameter.CAbbrNoList
            For Each sourceItem As String In source.AbbrNoList
                destination.AbbrNoList.Add(sourceItem)
            Next

            destination.Model = source.Model
            destination.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            destination.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destination.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return destination

        End Function 'Convert

    End Class 'CGroupAbbr
End Namespace
