' Forwards edit-flag conversion to the v3.0 library and turns strings into Booleans.
Namespace V23toV30.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty or Nothing gives False; otherwise CBool applies: "1" gives True, "0" False,
            ' non-Boolean text throws.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function
    End Class
End Namespace
