Imports v4Enum = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports v3Enum = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V32toV50.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V32 flag to the V50 flag of the same name. A value not listed returns the V50
        ''' enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3Enum.EEditFlag) As v4Enum.EEditFlag
            Dim enmReturn As v4Enum.EEditFlag
            Select Case objEditFlag
                Case v3Enum.EEditFlag.Add
                    enmReturn = v4Enum.EEditFlag.Add
                Case v3Enum.EEditFlag.NotEdit
                    enmReturn = v4Enum.EEditFlag.NotEdit
                Case v3Enum.EEditFlag.Edit
                    enmReturn = v4Enum.EEditFlag.Edit
                Case v3Enum.EEditFlag.Delete
                    enmReturn = v4Enum.EEditFlag.Delete
                Case v3Enum.EEditFlag.Unchanged
                    enmReturn = v4Enum.EEditFlag.Unchanged
                Case v3Enum.EEditFlag.Overwrite
                    enmReturn = v4Enum.EEditFlag.Overwrite
                Case v3Enum.EEditFlag.Skip
                    enmReturn = v4Enum.EEditFlag.Skip
            End Select
            Return enmReturn
        End Function

        ''' <summary>
        ''' Nothing and "" both give False, since VB compares Nothing equal to "". Other text goes
        ''' through CBool, which accepts "True" or "False" in any case, or a number where 0 is
        ''' False. Anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnReturn As Boolean = False
            If (strParam = "") Then
                blnReturn = False
            Else
                blnReturn = CBool(strParam)
            End If
            Return blnReturn
        End Function

    End Class
End Namespace
