' Converts the v2.3 edit flag enum to v3.0 and turns strings into Boolean values. The enum
' conversion is forwarded to the v3.0 library. The string conversion is done locally.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Namespace V23toV30.Common

    ''' <summary>
    ''' CCommonクラス
    ''' </summary>
    Public Class CCommon

#Region " インターフェース実装 "

        ''' <summary>
        ''' EEditFlag enum 変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' The enum mapping is defined entirely by the v3.0 library.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary>
        ''' 文字列からBoolean型に変換
        ''' </summary>
        ''' <param name="strParam">変換する値</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' The function's result starts as False, so a blank input returns False.
            ChengeBoolean = False

            'ブランクの場合
            If strParam = "" Then
                ' In Visual Basic, a Nothing string also equals "", so Nothing returns False here
                ' as well.
                Return ChengeBoolean
            End If

            'Boolean型へ変換
            ChengeBoolean = CType(strParam, Boolean)

            ' CType accepts "True" or "False" in any letter case, and numeric strings such as "0"
            ' (False) or "1" (True). Any other text raises InvalidCastException.
            Return ChengeBoolean

        End Function

#End Region

    End Class

End Namespace
