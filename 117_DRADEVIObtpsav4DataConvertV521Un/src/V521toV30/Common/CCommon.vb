Imports DRADEVIO.bt.psa.v4

Namespace V521toV30.Common
    ''' <summary>
    ''' Commonデータ変換クラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ(Σ4)を編集フラグ(Σ3)へ変換する
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグの状況(Σ4)</param>
        ''' <returns>編集フラグの状況(Σ3)</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' Each V521 flag maps to the V30 flag of the same name. A value not listed falls
            ' through, and the function then returns the V30 enum's default value, zero. Any new
            ' V521 flag needs a case here.
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.AddReplace
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AddReplace

                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Non
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Non

                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Change
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Change

                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DeleteAdd
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DeleteAdd

                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Replace
                    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Replace

            End Select
        End Function

    End Class

End Namespace
