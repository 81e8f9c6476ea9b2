' Converts a V74 program key collection to V41 by passing each key through the item overload and
' appending the result in source order. Each item is built on a defaulted V41 object and filled by
' a reflective transfer from the source. It then gets an edit flag mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV41.Common

Namespace V74toV41.Address

    ''' <summary>
    ''' Converts V74 program keys to V41. Every key is converted, with no filtering.
    ''' </summary>
    Public Class CProgramKey

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' コレクションの変換メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV41.Device.Address.CProgramKeyCollection
            ' 返却用コレクションの生成
            Dim destList As New DataObjectV41.Device.Address.CProgramKeyCollection()

            For Each sourceItem As DataObjectV74.Device.Address.CProgramKey In sourceList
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
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV41.Device.Address.CProgramKey
            ' オブジェクトの生成
            Dim dest As New DataObjectV41.Device.Address.CProgramKey()

            ' キーアプリ
            dest.SetDefault(True)
            ' SetDefault must run first so that the transfer overwrites the defaults with source
            ' values. Any V41 member the transfer does not fill keeps its default.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' This is assigned after the transfer, so the mapped flag is the final value whatever
            ' the transfer may have written into EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' 戻り
            Return dest
        End Function

    End Class

End Namespace
