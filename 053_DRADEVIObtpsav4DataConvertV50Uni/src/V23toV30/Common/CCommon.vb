' Provides an edit-flag conversion that forwards to the v3 common converter, and a
' string-to-Boolean conversion that treats an empty string as False.
Namespace V23toV30.Common
    ''' <summary>
    ''' データ変換用共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
#Region "Checkin追加関数(Duo側の使用で分離したもの)"
        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="objEditFlag">EditFlag(Ver.2.3)</param>
        ''' <returns>EditFlag(Ver.3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' The V23 edit flag is converted by the v3 common method, and the resulting V30 enum
            ' value is returned unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="strParam">文字列(1:true)</param>
        ''' <returns>True:1>=strParam</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB a Nothing string compares equal to "", so both Nothing and an empty string
            ' give False without reaching the conversion.
            If (strParam = ("")) Then
                Return False
            Else
                ' Uses VB string-to-Boolean conversion, where "True" and "False" are read
                ' regardless of case and a numeric string is True unless it is zero. For example,
                ' "1" and "2" give True and "0" gives False, while other text raises
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function
#End Region
    End Class
End Namespace
