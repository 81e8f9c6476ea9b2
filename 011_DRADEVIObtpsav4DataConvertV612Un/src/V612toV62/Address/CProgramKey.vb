' Converts program key entries from V612 to V62 one by one, in source order. Each entry is first
' defaulted by SetDefault and then handed to CTransferByReflection.Transfer.
Option Strict Off
Option Explicit On

Namespace V612toV62.Address
Public Class CProgramKey
    ''' <summary>
    ''' コレクションインスタンスの変換処理
    ''' </summary>
    ''' <param name="sourceList">コピー元コレクションインスタンス</param>
    ''' <returns>出力先コレクションインスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV62.Device.Address.CProgramKeyCollection

        Dim destList As New DataObjectV62.Device.Address.CProgramKeyCollection

        Dim source As DataObjectV612.Device.Address.CProgramKey

        For Each source In sourceList

            ' An empty source yields an empty collection, and each source entry produces exactly
            ' one new V62 entry.
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' インスタンスの変換処理
    ''' </summary>
    ''' <param name="source">コピー元インスタンス</param>
    ''' <returns>出力先インスタンス</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV62.Device.Address.CProgramKey

        Dim destObj As Object
        Dim dest As New DataObjectV62.Device.Address.CProgramKey


        'デフォルト設定
        dest.SetDefault(True)

        '名称,ファンクション番号,ストップキー使用
        destObj = dest
        CTransferByReflection.Transfer(source, destObj)

        ' EditFlag is assigned after Transfer, so the GetEditFlag translation of the source flag
        ' is the final value whatever Transfer did.
        dest.EditFlag = V612toV62.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
