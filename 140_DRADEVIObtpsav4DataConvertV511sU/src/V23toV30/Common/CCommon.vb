' Shared helpers for V23→V30 conversion: edit flag mapping is forwarded to the V3 library, while
' the Boolean parser is implemented here.
Namespace V23toV30.Common

    ''' <summary>
    '''　ポようの変換用の共通関数：Ver23からVer30用に変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 指定されたv2フラグ列挙定数に対応するv3のフラグ列挙定数を返す。  
        ''' </summary>
        ''' <param name="objEditFlag">v2フラグ列挙定数</param>
        ''' <returns>v3フラグ列挙定数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' The v2-to-v3 flag mapping lives entirely in the library.
            Return (V3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag))
        End Function

        ''' <summary>
        ''' 指定された文字列をBoolean値に変換して返す。  
        ''' </summary>
        ''' <param name="strParam">Boolean値に変換する文字列</param>
        ''' <returns>strParamに対応するBoolean値</returns>
        ''' <remarks> 空欄の時のエラーを回避する処理</remarks>
        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean


            ' VB string equality treats Nothing as empty, so Nothing also yields False here
            ' instead of reaching CBool.
            If strParam = "" Then
                'Boolean値に変換する対象が空欄の場合、Falseとする
                Return False
            End If

            ' CBool accepts True or False text and numeric strings, where 0 gives False and 2
            ' gives True; other text such as abc throws InvalidCastException.
            Return CBool(strParam)


        End Function

    End Class
End Namespace
