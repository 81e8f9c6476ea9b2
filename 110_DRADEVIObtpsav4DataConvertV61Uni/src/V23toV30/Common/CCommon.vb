' Converter Common Class

Namespace V23toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' Passes the V23 edit flag to the DataConvertV30 V23-to-V30 mapping and returns the V30
        ''' flag it yields.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
        End Function

        ''' <summary>
        ''' Empty or Nothing gives False; other text goes through CBool, so "True" or "1" gives
        ''' True, and unparseable text throws.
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
