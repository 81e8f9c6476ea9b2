' Converts common V2.3 values for V3.0: the edit flag is delegated to the v3 library, while
' string-to-Boolean conversion is done here.
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KM = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV30.Common

    Public Class CCommon

        ''' <summary>
        ''' EditFlag定数を変換
        ''' </summary>
        ''' <param name="objEditFlag">変換対象の値</param>
        ''' <returns>EditFlag定数</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As KOM.Device.Common.CEnumDefine.EEditFlag) As KM.Device.Common.CEnumDefine.EEditFlag
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary>
        ''' 文字列をブール値に変換
        ''' </summary>
        ''' <param name="strParam">変換対象</param>
        ''' <returns>変換値</returns>
        ''' <remarks>null文字列の場合はFalse、以外は文字列のTrue判定に基づく</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic this comparison is also True for Nothing, so Nothing and an empty
            ' string both give False without reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts True/False text in any case and numeric text ("0" gives False, "1"
            ' gives True); other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class

End Namespace
