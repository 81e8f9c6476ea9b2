' Converts V53 program key entries into V66 entries, either singly or as a whole collection, which
' keeps the same count and order. Each item starts from V66 defaults, takes its values through
' CTransferByReflection.Transfer, and then has its EditFlag remapped with CCommon.GetEditFlag, the
' same path CAbbr.Convert uses.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53toV66.Address
    ''' <summary>
    ''' プログラムキークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' コレクション単位の変換
        ''' </summary>
        ''' <param name="sourceList">変換元プログラムキーコレクション</param>
        ''' <returns>プログラムキーコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection _
                                               ) As DataObjectV66.Device.Address.CProgramKeyCollection

            ' No element is filtered out, so an empty source gives an empty collection.
            Dim destList As New DataObjectV66.Device.Address.CProgramKeyCollection

            'コレクション要素分処理する
            For Each sourceItem As DataObjectV53.Device.Address.CProgramKey In sourceList
                'コレクションに変換後項目を追加する
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 単要素分の変換
        ''' </summary>
        ''' <param name="source">変換元プログラムキー項目要素</param>
        ''' <returns>プログラムキー項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey _
                                        ) As DataObjectV66.Device.Address.CProgramKey

            Dim dest As New DataObjectV66.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' Transfer runs after SetDefault so that source values take precedence over the
            ' defaults.
            Call CTransferByReflection.Transfer(source, CObj(dest))

            ' Set last so the mapped flag overrides whatever Transfer wrote to EditFlag.
            dest.EditFlag = DataConvertV66.UnityToUnity.V53toV66.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
