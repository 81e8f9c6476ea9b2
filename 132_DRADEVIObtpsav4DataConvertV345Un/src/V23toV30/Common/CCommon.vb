' Provides a V23-to-V30 edit-flag mapping, delegated to the v3 library, and a string-to-Boolean
' helper.
Namespace V23toV30.Common
''' <summary>
''' 構造体を変換するCommonクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
    As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Dim v30Ret As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        Return v30Ret
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB, Nothing also compares equal to "" here, so a null string and an empty string both
        ' return False.
        If strParam = "" Then
            Return False
        Else
            ' Uses VB string conversion, so "True" or "false" in any case, or a number such as "0"
            ' (False) or "1" (True), are accepted. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End If

    End Function
End Class
End Namespace
