' Maps V2.3 values for V3.0 use: edit flags by forwarding, and text to Boolean locally.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Return DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB also treats Nothing as equal to "", so it returns False too. Other text goes to
        ' CType, which accepts "True"/"False" or numbers and throws on anything else.
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function
End Class
End Namespace
