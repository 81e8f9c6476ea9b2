' Bridges V23 edit flags to V30 through the V30 library and turns setting strings into Boolean
' values.
Namespace V23toV30.Common

Public Class CCommon

    ''' --------------------------------------------------------------<summary>
    ''' EditFlagクラスの値を返す。 </summary>
    ''' <param name="objEditFlag">変換元データ(V23)</param>
    ''' <returns>変換変換先データ(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        Dim _edit As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        _edit = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

        Return _edit
    End Function

    ''' --------------------------------------------------------------<summary>
    ''' String を Boolean に変換する関数 </summary>
    ''' <param name="strParam">変換元データ</param>
    ''' <returns>変換先データ(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB treats Nothing as equal to "", so Nothing and an empty string both give False here;
        ' CType would throw InvalidCastException on "".
        If strParam = "" Then
            Return False
        End If
        ' CType accepts "True" or "False" in any case and numeric text, so "1" gives True and "0"
        ' gives False; text such as "yes" throws InvalidCastException.
        Return CType(strParam, Boolean)
    End Function
End Class
End Namespace
