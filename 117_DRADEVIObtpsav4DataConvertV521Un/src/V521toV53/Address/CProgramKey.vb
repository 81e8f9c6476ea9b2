Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV53.Common

Namespace V521toV53.Address
''' <summary>
''' Converts program-key entries. Identically named members are copied by reflection, and every
''' entry is kept.
''' </summary>
Public Class CProgramKey

    '----------------------------------------------------------------------
    '　機能：短縮コレクション変換処理
    '　引数：変換元リスト
    '　戻値：変換されたらコレクション
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection

        Dim result As New DataObjectV53.Device.Address.CProgramKeyCollection

        'コレクションの内容をコピーする
        Dim SourceItem As DataObjectV521.Device.Address.CProgramKey
        For Each SourceItem In sourceList
            result.Add(Convert(SourceItem))
        Next

        Return result
    End Function

    '----------------------------------------------------------------------
    '　機能：短縮情報変換処理
    '　引数：変換元データ
    '　戻値：変換されたらデータ
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey

        ' SetDefault comes before the reflection transfer so that members absent from V521 still
        ' get V53 defaults. EditFlag is mapped afterwards.
        Dim result As New DataObjectV53.Device.Address.CProgramKey

        'デフォルト値を設定
        result.SetDefault(True)

        '完全同一メンバー分を処理
        CTransferByReflection.Transfer(source, CObj(result))

        '差分ID
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        '戻り値
        Return result

    End Function


End Class
End Namespace
