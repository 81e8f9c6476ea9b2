' Maps edit flags through the V30 library and turns setting strings into Booleans.
Namespace V23toV30.Common
    ''' <summary>
    ''' Common class
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so a missing value also yields False
            ' instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' Other text goes to CBool: "1" or "True" gives True, "0" gives False, and text like
            ' "abc" throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
