' Forwards v2.3 edit-flag conversion to the v3 converter and turns setting strings into Booleans.
Namespace V23toV30.Common
    Public Class CCommon

        Public Shared Overloads Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim bolParsum As Boolean

            ' An empty string, or Nothing, which VB string equality treats as empty, yields False;
            ' CBool itself rejects an empty string.
            If strParam = "" Then
                bolParsum = False
            Else
                bolParsum = CBool(strParam)
            End If

            Return bolParsum

        End Function

    End Class
End Namespace
