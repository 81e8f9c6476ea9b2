Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace V52toV511s.Common
Public Class CCommon

    ''' <summary> 
    ''' 現在の編集情報を取得する 
    ''' </summary> 
    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As EEditFlag
        ' Each listed flag maps to itself. A value outside the listed cases returns the enum's
        ' default (zero) value, because retEditFlag is never assigned for it.
        Dim retEditFlag As EEditFlag

        Select Case objEditFlag
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Delete '削除
                retEditFlag = EEditFlag.Delete 'レ点なし

            Case EEditFlag.None
                retEditFlag = EEditFlag.None '処理しない
            Case EEditFlag.Add '新規作成
                retEditFlag = EEditFlag.Add 'レ点あり
            Case EEditFlag.Update '変更
                retEditFlag = EEditFlag.Update 'レ点あり

            Case EEditFlag.PrintAllData
                retEditFlag = EEditFlag.PrintAllData
            Case EEditFlag.PrintMEAPData
                retEditFlag = EEditFlag.PrintMEAPData

            Case EEditFlag.Name
                retEditFlag = EEditFlag.Name 'レ点は常に 'レ'(前面有り)
        End Select

        Return retEditFlag

    End Function

End Class
End Namespace
