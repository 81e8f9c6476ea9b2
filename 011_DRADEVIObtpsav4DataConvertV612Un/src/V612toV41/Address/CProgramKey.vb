' Converts program-key entries from the V612 model to V41, one for one and in order, with no
' filtering. Each entry starts from V41 defaults, receives the source values through
' CTransferByReflection.Transfer, and then has its edit flag mapped through CCommon.GetEditFlag,
' the same steps CAbbr.Convert uses.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV41.Common
Imports V6 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V612toV41.Address

    ''' <summary>
    ''' プログラムキー情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' プログラムキー一覧を変換する
        ''' </summary>
        ''' <param name="sourceList">変換前の一覧</param>
        ''' <returns>変換後の一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As V6.CProgramKeyCollection) As V41.CProgramKeyCollection

            ' 変換後のコレクションを作成し、設定を行う
            Dim result As New V41.CProgramKeyCollection
            For Each source As V6.CProgramKey In sourceList
                result.Add(CProgramKey.Convert(source))
            Next
            Return result

        End Function

        ''' <summary>
        ''' プログラムキー情報クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As V6.CProgramKey) As V41.CProgramKey

            Dim result As New V41.CProgramKey

            ' デフォルト値を設定
            result.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(result, Object))

            ' Set after the transfer so that the caller gets the mapped flag, not anything the
            ' transfer wrote.
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return result

        End Function

    End Class
End Namespace
