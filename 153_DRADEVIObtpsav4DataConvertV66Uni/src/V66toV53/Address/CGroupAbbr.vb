' Converts V66 group address entries to V53 by hand, making one new defaulted V53 object per
' entry; the list overload calls the single-entry one for each item in source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV53.Common

Namespace V66toV53.Address
Public Class CGroupAbbr

    ''' <summary>
    ''' V66無グループ登録リストをV53無グループ登録リストに変換する
    ''' </summary>
    ''' <param name="sourceList">変換元のV66無グループ登録リスト</param>
    ''' <returns>変換済みのV53無グループ登録リスト</returns>
    Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CGroupAbbrCollection) As v4.DataObjectV53.Device.Address.CGroupAbbrCollection

        Dim dest As New v4.DataObjectV53.Device.Address.CGroupAbbrCollection
        For Each source As v4.DataObjectV66.Device.Address.CGroupAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Return dest

    End Function

    ''' <summary>
    ''' V66無グループ登録リストをV53無グループ登録リストに変換する
    ''' </summary>
    ''' <param name="source">変換元のV66無グループ登録リスト</param>
    ''' <returns>変換済みのV53無グループ登録リスト</returns>
    Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CGroupAbbr) As v4.DataObjectV53.Device.Address.CGroupAbbr

        ' SetDefault(True) runs first so fields not assigned below keep their V53 defaults;
        ' ReferLicence is written into below, so it must already exist after this call.
        Dim dest As New v4.DataObjectV53.Device.Address.CGroupAbbr
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo
        dest.Name = source.Name
        dest.SendGroup = source.SendGroup

        'AbbrNoList
        dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList
        ' The member list is rebuilt as a new list and each number string is copied in order, so
        ' the V53 entry shares no list with the V66 one.
        For Each item As String In source.AbbrNoList
            dest.AbbrNoList.Add(item)
        Next

        dest.Model = source.Model
        'ReferLicence
        dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
        dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
        dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

        'ノードステータスの遷移を変更
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
