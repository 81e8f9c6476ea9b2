' Converts V42 CProgramKey entries into V611 ones, either one at a time or as a whole collection,
' keeping source order. Each entry starts from V611 defaults, is filled by CTransferByReflection,
' and then gets its EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V42toV611.Address

    ''' <summary>
    ''' 名称:CProgramKey・CProgramKeyCollectionクラス
    ''' 機能説明:
    '''    V42 CProgramKey・CProgramKeyCollectionクラスをV611 CProgramKey・CProgramKeyCollectionクラスに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' 機能:V42→V611 CProgramKeyCollection変換処理
        ''' </summary>
        ''' <param name="sourceList">[I/ ]V42 CProgramKeyCollectionオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Shared Function Convert(ByVal sourceList As V42.CProgramKeyCollection) As V611.CProgramKeyCollection
            ' Produces one V611 entry per source entry with no filtering; an empty source gives an
            ' empty collection.
            Dim destList As New V611.CProgramKeyCollection

            For Each it As V42.CProgramKey In sourceList
                destList.Add(Convert(it))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 機能:V42→V611 CProgramKey変換処理
        ''' </summary>
        ''' <param name="source">[I/ ]V42 CProgramKeyオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Shared Function Convert(ByVal source As V42.CProgramKey) As V611.CProgramKey
            ' Defaults are applied before the transfer so that transferred values win, and any
            ' member the transfer does not reach keeps its default. EditFlag is written afterwards
            ' from the source.
            Dim dest As New V611.CProgramKey

            'デフォルト値設定
            dest.SetDefault(True)
            ' V611へはEditFlagのコピーなく移行します
            CTransferByReflection.Transfer(source, CObj(dest))

            ' 埋め込み済みの編集フラグをEnum変換
            dest.EditFlag = V42toV611.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
