' Shared conversion helpers that map a V2.3 edit flag to the V3.2 EEditFlag and turn a string
' setting into a Boolean. Each returns the result of the V3.DataConvertV32 helper of the same
' name.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Namespace V23toV32.Common
''' <summary>データ変換クラス共通処理クラス</summary>
''' <remarks></remarks>
Public Class CCommon
    ''' <summary>EditFlagの取得</summary>
    ''' <param name="objEditFlag">設定値</param>
    ''' <returns>設定値.新データ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        Return V3.DataConvertV32.UnityToUnity.V23toV32.Common.CCommon.GetEditFlag(objEditFlag)

    End Function

    ''' <summary>Boolean型への変換</summary>
    ''' <param name="strParam">設定値</param>
    ''' <returns>設定値.新データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' The delegate alone decides which strings give True and what Nothing or unrecognised text
        ' gives.
        Return V3.DataConvertV32.UnityToUnity.V23toV32.Common.CCommon.ChengeBoolean(strParam)

    End Function

End Class
End Namespace
