' Converts address book group entries from V512s to V612 data objects, either one at a time or as
' a collection. The collection overload calls the single-entry overload for each item in source
' order. Each entry starts from defaults and then has its number, name, send group, member list,
' model, reference licence values and mapped edit flag copied explicitly.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V512stoV612.Common

Namespace V512stoV612.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' Xmlのデシリアライズされたオブジェクトから、V6.1.2で扱うアドレス帳アイテム(Group) Collection の取得
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換したオブジェクトリスト</returns>
        Public Overloads Shared Function Convert(sourceList As DataObjectV512s.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection
            Dim ret As New DataObjectV612.Device.Address.CGroupAbbrCollection
            Dim srcItem As DataObjectV512s.Device.Address.CGroupAbbr

            For Each srcItem In sourceList
                ret.Add(Convert(srcItem))
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Xmlのデシリアライズされたオブジェクトから、V6.1.2で扱うアドレス帳アイテム(Group) の生成
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換したオブジェクトリスト</returns>
        Public Overloads Shared Function Convert(source As DataObjectV512s.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr
            Dim ret As DataObjectV612.Device.Address.CGroupAbbr
            Dim item As String

            ret = New DataObjectV612.Device.Address.CGroupAbbr
            'setデフォルト設定
            ret.SetDefault(True)

            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup

            ' The member list is rebuilt as a new list and filled string by string, so the result
            ' does not share the source list; an empty source list leaves it empty.
            ret.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList
            For Each item In source.AbbrNoList
                ret.AbbrNoList.Add(item)
            Next
            ret.Model = source.Model
            ' All three ReferLicence values come from the source here, whereas the address entry
            ' conversion fixes two of them.
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return ret

        End Function

    End Class
End Namespace
