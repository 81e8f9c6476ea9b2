' Forwards edit-flag enum conversion from 2.3 to 3.0 to the v3 converter, and turns setting
' strings into Boolean values locally.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.Common

    ''' <summary>EnumValue変換クラス</summary>
    ''' <remarks>EnumValue変換クラス</remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagを変換する
        ''' </summary>
        ''' <param name="objEditFlag">V23</param>
        ''' <returns>V30</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

        End Function

        ''' <summary>
        ''' bool型へ変換する関数
        ''' </summary>
        ''' <param name="strParam">変換元データオブジェクト</param>
        ''' <returns>変換結果</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic, comparing with "" is also true for Nothing, so both a null and an
            ' empty string give False.
            If strParam = "" Then
                Return False

            Else
                ' CBool accepts "True" or "False" in any case, and numeric text where "0" gives
                ' False and "1" gives True. Other text throws an InvalidCastException.
                Return CBool(strParam)

            End If

        End Function

    End Class
End Namespace
