' Converts V51 group address entries to V53, either one at a time or as a whole collection. The
' collection overload calls the single-item one for each entry in source order. Each entry starts
' from V53 defaults and then gets its number, name, send group, member list, model and reference
' restriction copied explicitly, with EditFlag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V51toV53.Address
    Public Class CGroupAbbr

#Region "20100303 追加"
        ''' <summary>
        ''' 継承元から１つ上のバージョンのオブジェクトを作る
        ''' </summary>
        ''' <param name="sourceList">継承元のバージョンのコレクション</param>
        ''' <returns>１つ上のバージョンのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CGroupAbbrCollection) As DataObjectV53.Device.Address.CGroupAbbrCollection

            ' Nothing is filtered out: the result has one entry per source entry, and an empty
            ' source gives an empty collection.
            Dim dest As New DataObjectV53.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV51.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' 継承元から１つ上のバージョンのオブジェクトを作る
        ''' </summary>
        ''' <param name="source">継承元のバージョンのオブジェクト</param>
        ''' <returns>１つ上のバージョンのオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CGroupAbbr) As DataObjectV53.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV53.Device.Address.CGroupAbbr
            ' Defaults are applied first, and the assignments below overwrite them for the fields
            ' they cover.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo                   '	グループアドレス帳番号	Address Number
            dest.Name = source.Name                                 '	グループ名称	Registered Name
            dest.SendGroup = source.SendGroup                       '	送信グループ	Send Group

            ' A new member list is built and filled string by string in source order, duplicates
            ' included, so the V53 entry does not hold the V51 list object.
            dest.AbbrNoList = New DataObjectV53.Device.Address.Parameter.CAbbrNoList

            For Each Item As String In source.AbbrNoList
                dest.AbbrNoList.Add(Item)                             '	登録アドレス一覧
            Next

            dest.Model = source.Model                               '	おもな対象機種	Supported Model
            ' All three reference-restriction fields are copied from the source here, unlike
            ' CAbbr.ConvertItem, which fixes the group number and use mode.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo               '	参照制限対象グループ登録No
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel   '	表示権限レベル
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence         '	参照制限

            ' 一致しないもの独自に加工して値を取得する
            dest.EditFlag = DataConvertV55.UnityToUnity.V51toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class
End Namespace
