' Turns a V74 group address book collection into a V41 collection. Each entry goes through the
' item overload, and the result is appended in source order. The item overload starts from a
' defaulted V41 object and copies the number, name, send group, model and refer-licence fields one
' by one. It also rebuilds the member number list and maps the edit flag through
' CCommon.GetEditFlag. Any V41 member not assigned here keeps the value SetDefault gave it.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV41.Common

Namespace V74toV41.Address

    ''' <summary>
    ''' Converts V74 group address book entries to V41. Groups are never filtered, so each source
    ''' group yields exactly one V41 group.
    ''' </summary>
    Public Class CGroupAbbr

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' コレクションの変換メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV41.Device.Address.CGroupAbbrCollection
            ' 返却用コレクションの生成
            Dim destList As New DataObjectV41.Device.Address.CGroupAbbrCollection()

            ' An empty source list yields an empty V41 collection. Items keep their order because
            ' each one is appended as it is enumerated.
            For Each sourceItem As DataObjectV74.Device.Address.CGroupAbbr In sourceList
                ' 返却用コレクションの追加
                destList.Add(Convert(sourceItem))
            Next

            ' 戻り
            Return destList
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムの変換メソッド
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV41.Device.Address.CGroupAbbr
            ' オブジェクトの生成
            Dim dest As New DataObjectV41.Device.Address.CGroupAbbr()

            ' グループアドレス帳
            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' アドレス帳番号リスト
            dest.AbbrNoList = New DataObjectV41.Device.Address.Parameter.CAbbrNoList()
            ' The numbers are added one by one to a fresh V41 list. The result owns its own list,
            ' holding the same strings in the same order, instead of sharing the V74 one.
            For Each strNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strNo)
            Next

            dest.Model = source.Model
            ' for LDAP openapi method use
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            ' The edit flag is not copied raw. CCommon.GetEditFlag maps the V74 flag onto the V41
            ' enum.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' 戻り
            Return dest
        End Function

    End Class

End Namespace
