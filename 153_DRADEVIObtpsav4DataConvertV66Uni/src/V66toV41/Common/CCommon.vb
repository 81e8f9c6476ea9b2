Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Namespace V66toV41.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集状態の変換
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            '2.5以降では「変更なし」という概念が無くなり「新規登録」の動作に統一されたため、「変更なし」と「引数異常」は切り捨て。
            Select Case objEditFlag
                ' Each V66 flag maps to the V41 flag of the same name. Any value not listed
                ' reaches End Function, and the function returns the default value of the V41
                ' enum.
                Case EEditFlag.Delete
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete

                Case EEditFlag.None
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None

                Case EEditFlag.Update
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Update

                Case EEditFlag.New_Delete
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.New_Delete

                Case EEditFlag.New_None
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.New_None

                Case EEditFlag.New_Update
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.New_Update

                Case EEditFlag.New
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.New

                Case Else
            End Select
        End Function

    End Class
End Namespace
