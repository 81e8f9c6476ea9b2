' Converts program key entries from V53 to V51 objects. The collection overload converts each
' entry in order, and the item overload starts from V51 defaults, copies properties through
' CTransferByReflection, then overwrites EditFlag with the value mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV51.Common

Namespace V53toV51.Address

    ''' <summary>
    ''' プログラムキー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラムキーコレクションに変換します
        ''' </summary>
        ''' <param name="sourceList">変換もとコレクション</param>  
        ''' <returns>変換先(.NewItem)コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV51.Device.Address.CProgramKeyCollection
            '戻り値用インスタンス
            Dim resultList As New DataObjectV51.Device.Address.CProgramKeyCollection
            '変換処理
            Dim sourceItem As DataObjectV53.Device.Address.CProgramKey
            ' No entry is skipped; an empty source gives an empty collection.
            For Each sourceItem In sourceList
                resultList.Add(Convert(sourceItem))
            Next

            'コレクションを返す
            Return resultList
        End Function

        ''' <summary>
        ''' プログラムキーアイテムを変換します
        ''' </summary>
        ''' <param name="source">変換もとアイテム</param>  
        ''' <returns>変換先(.NewItem)アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV51.Device.Address.CProgramKey

            Dim destObject As Object

            'インスタンス生成
            Dim dest As New DataObjectV51.Device.Address.CProgramKey()

            'デフォルト値設定
            dest.SetDefault(True)

            'プロパティ転写
            destObject = dest
            ' Transfer runs after SetDefault so untransferred properties keep their defaults, and
            ' before the EditFlag assignment so the mapped flag is the one that remains.
            CTransferByReflection.Transfer(source, destObject)

            '編集フラグ変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            'オブジェクトを返す
            Return dest

        End Function

    End Class

End Namespace
