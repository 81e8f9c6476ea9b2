' Helpers for V23 to V30 conversion: edit-flag mapping is forwarded to the v3 namespace, and
' string-to-Boolean parsing is done locally.
Imports V23CEnumDefine = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports V30CEnumDefine = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common

Namespace V23toV30.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As V23CEnumDefine.EEditFlag) As V30CEnumDefine.EEditFlag
            Return V30.CCommon.GetEditFlag(objEditFlag)
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string, or Nothing (which VB string equality treats as equal to it), gives
            ' False instead of letting CBool throw InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                ' Other text must be True/False or numeric; for example, "0" gives False.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
