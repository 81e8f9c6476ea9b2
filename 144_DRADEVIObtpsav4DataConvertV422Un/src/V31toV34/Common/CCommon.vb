Imports v31_COMMON = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports v34_COMMON = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V31toV34.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V31 edit flag to the V34 flag of the same name. A value not listed falls
        ''' through the Select, and the function returns the V34 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v31_COMMON.EEditFlag) As v34_COMMON.EEditFlag

            Select Case objEditFlag
                Case v31_COMMON.EEditFlag.NEW_WRITE
                    Return v34_COMMON.EEditFlag.NEW_WRITE
                Case v31_COMMON.EEditFlag.READ_ONLY
                    Return v34_COMMON.EEditFlag.READ_ONLY
                Case v31_COMMON.EEditFlag.WRITE_ONLY
                    Return v34_COMMON.EEditFlag.WRITE_ONLY
                Case v31_COMMON.EEditFlag.ALL
                    Return v34_COMMON.EEditFlag.ALL
                Case v31_COMMON.EEditFlag.NEW_WRITE_NOREFLECTION
                    Return v34_COMMON.EEditFlag.NEW_WRITE_NOREFLECTION
                Case v31_COMMON.EEditFlag.DEL
                    Return v34_COMMON.EEditFlag.DEL
                Case v31_COMMON.EEditFlag.IGNORE
                    Return v34_COMMON.EEditFlag.IGNORE
            End Select

        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, which VB compares equal to "".
        ''' Anything else goes to CBool, which accepts "True"/"False" and numeric text and throws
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
