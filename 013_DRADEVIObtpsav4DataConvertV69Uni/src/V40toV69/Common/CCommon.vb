Namespace V40toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグを取得する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V4.0 members maps to the V6.9 member with the same name, so the
            ' mapping goes by name and not by numeric value.
            Select Case objEditFlag
                Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function


        ''' <summary>
        ''' 文字列をboolean型に変換する関数
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>Boolean値。
        ''' 但し、引数strParamに""が設定された場合は、Falseを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean

            'boolean変換
            If (strParam = "") Then
                ' In VB a Nothing string also compares equal to "", so both Nothing and empty
                ' input return False without reaching CBool.
                Return False
            Else
                ' CBool on a string accepts "True" or "False" in any letter case and also numeric
                ' text, where zero gives False and any other number gives True. Any other text
                ' throws InvalidCastException.
                Return CBool(strParam)
            End If

        End Function


    End Class
End Namespace
