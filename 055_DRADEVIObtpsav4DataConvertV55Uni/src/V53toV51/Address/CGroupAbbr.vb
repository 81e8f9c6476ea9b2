' Converts group address book entries from V53 data objects to V51 objects, either a whole
' collection or a single entry. The collection overload calls the item overload for each entry in
' order with no filtering. Each item starts from V51 defaults, is filled by explicit field copies,
' and ends with its edit flag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV51.Common

Namespace V53toV51.Address

    ''' <summary>
    ''' グループアドレス帳情報 クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        '''<summary>
        ''' グループアドレス帳情報(新規コレクション)に変換します
        ''' </summary>
        ''' <param name="sourceList">変換もとコレクション</param>
        ''' <returns>変換先(.NewItem)コレクション</returns>
        ''' <remarks></remarks>  
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV51.Device.Address.CGroupAbbrCollection
            '戻り値用コレクション
            Dim resultList As New DataObjectV51.Device.Address.CGroupAbbrCollection()
            '変換処理
            Dim sourceItem As DataObjectV53.Device.Address.CGroupAbbr
            ' Every entry is converted; an empty source gives an empty collection.
            For Each sourceItem In sourceList
                resultList.Add(Convert(sourceItem))
            Next
            'コレクションを返す
            Return resultList
        End Function

        '''<summary>
        ''' グループアドレス帳情報(新アイテム)に変換します
        ''' </summary>
        ''' <param name="source">変換もとアイテム</param>  
        ''' <returns>変換先(.NewItem)アイテム</returns>
        ''' <remarks></remarks>  
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV51.Device.Address.CGroupAbbr
            'インスタンス生成
            Dim dest As New DataObjectV51.Device.Address.CGroupAbbr()

            'デフォルト値設定
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            'アブレビエーション番号リスト        
            dest.AbbrNoList = New DataObjectV51.Device.Address.Parameter.CAbbrNoList()
            ' A new list is built and each abbreviation number string is added in source order, so
            ' dest never holds the source's list object.
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next
            'Model 
            dest.Model = source.Model
            'ReferLicence
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ' Unlike the CAbbr conversion, all three ReferLicence fields come from the source,
            ' written into the ReferLicence object dest already holds.
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            '編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            'オブジェクトを返す
            Return dest
        End Function


    End Class


End Namespace
