' Converts V65 address-book group abbreviation entries into V66 objects, one for one and in source
' order. The collection overload calls the item overload for each entry. The item overload starts
' from a defaulted V66 object, copies the number, name, send group, member list, model and licence
' settings by name, and then maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V65toV66.Common

Namespace V65toV66.Address
    ''' <summary>
    ''' アドレス帳グループ短縮データを定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
        '==========================================================
        ''' <summary>
        ''' アドレス帳グループ短縮データのコレクションを変換します
        ''' </summary>
        ''' <param name="sourceList">変換元のアドレス帳グループ短縮データのコレクションを格納したフォーム</param>
        ''' <returns>変換されたアドレス帳グループ短縮データのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbrCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection
            ' An empty source gives an empty collection, and no entry is filtered out.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function


        '==========================================================
        ''' <summary>
        ''' アドレス帳グループ短縮データを変換します
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳グループ短縮データを格納したオブジェクト</param>
        ''' <returns>変換されたアドレス帳グループ短縮データをフォームごと返す</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CGroupAbbr) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr

            ' Defaults are applied first, so any V66 property not copied below keeps its default
            ' value.
            dest.SetDefault(True)

            '  変数名称変更
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A new member list is built and filled string by string, in the same order, so the
            ' V66 object does not share the source's list.
            dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter.CAbbrNoList
            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model

            ' All three licence settings are copied as they are, unlike CAbbr.ConvertItem, which
            ' fixes the mode and the group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
