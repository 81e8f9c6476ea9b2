' Forwards two V31-to-V32 helpers, an EditFlag enum mapping and a String-to-Boolean conversion, to
' the same-named methods of UnityToUnity.V31toV32.Common.CCommon, returning their results
' unchanged.
Imports System

Namespace V31toV32.Common

    Public Class CCommon

        ''' <summary>
        ''' EditFlagを取得します
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Common.CCommon.GetEditFlag(objEditFlag)

        End Function

        ''' <summary>
        ''' 文字列からBooleanへ変換
        ''' </summary>
        ''' <param name="strParam">"0":off ､ "1":on  どちらでもない時はTrueで返す</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' strParam is passed on without trimming or null checks, so every input, including
            ' Nothing, is interpreted by the called method.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Common.CCommon.ChengeBoolean(strParam)

        End Function

    End Class

End Namespace
