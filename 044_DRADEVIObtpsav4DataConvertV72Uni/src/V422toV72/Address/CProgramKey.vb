' Converts V422 program-key entries into V72 objects, one at a time or for a whole collection.
' Each item is defaulted, filled through CTransferByReflection, and given an EditFlag mapped
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V422toV72.Address
    Public Class CProgramKey
        ''' <summary>
        ''' 新規の変換処理
        ''' [Classified]
        ''' </summary>
        ''' <param name="sourceList">入力変換項目</param>
        ''' <returns>新規作成された項目全て付き</returns>
        Public Shared Function Convert( _
            ByVal sourceList As DataObjectV422.Device.Address.CProgramKeyCollection) _
            As DataObjectV72.Device.Address.CProgramKeyCollection

            Dim result As DataObjectV72.Device.Address.CProgramKeyCollection

            result = New DataObjectV72.Device.Address.CProgramKeyCollection()

            ' No filtering is applied: each source item yields one output item, in the same order.
            For Each s As DataObjectV422.Device.Address.CProgramKey In sourceList
                result.Add(Convert(s))
            Next

            Return result
        End Function

        ''' <summary>
        ''' 新規（新規配列から）変換単品
        ''' </summary>
        ''' <param name="source">入力値</param>
        ''' <returns>入力に基づく構造付き項目</returns>
        ''' <remarks>
        ''' managed TlvオブジェクトをnewしActive=Trueでコレクション追加
        ''' </remarks>
        Public Shared Function Convert( _
            ByVal source As DataObjectV422.Device.Address.CProgramKey) _
            As DataObjectV72.Device.Address.CProgramKey

            Dim result As New DataObjectV72.Device.Address.CProgramKey
            result.SetDefault(True) 'インスタンスをデフォルト初期化

            ' The transfer runs after SetDefault so that what it writes takes precedence over the
            ' defaults; EditFlag is set last so the mapped V72 flag is what remains.
            CTransferByReflection.Transfer(source, CObj(result))
            result.EditFlag = V422toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            Return result
        End Function
    End Class
End Namespace
