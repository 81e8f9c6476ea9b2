' Provides shared helpers for V23-to-V30 conversion: edit-flag mapping delegated to the V30
' library, and a string-to-Boolean parser.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace V23toV30.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim ret As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

            Return ret

        End Function

        ''' <summary>
        ''' An empty string, or Nothing (which VB treats as equal to ""), gives False; any other
        ''' text goes to CBool, which accepts "True", "False" or numeric text and throws
        ''' InvalidCastException otherwise.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
