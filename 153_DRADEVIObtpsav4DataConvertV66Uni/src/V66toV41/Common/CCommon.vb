' Maps each edit-state flag from the V66 enum to the member of the same name in the V41 enum.
' Seven members are mapped one to one.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace V66toV41.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集状態の変換
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            '2.5以降では「変更なし」という概念が無くなり「新規登録」の動作に統一されたため、「変更なし」と「引数異常」は切り捨て。
            Select Case objEditFlag
                Case EEditFlag.Modified
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case EEditFlag.Deleted
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case EEditFlag.NotRegistered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case EEditFlag.OnError
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case EEditFlag.OnErrorDuplicate
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any other value leaves the Select without a Return, so VB returns the zero value
                ' of the V41 enum.
                Case Else
            End Select
        End Function

    End Class
End Namespace
