Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32.Common
    ''' <summary>
    ''' Shared helpers for the V23-to-V32 conversions.
    ''' </summary>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
                As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' A flag outside the listed cases leaves objRet unassigned, so the V32 enum's default
            ' (zero) value is returned.
            Dim objRet As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' Each V23 edit flag maps to the V32 member of the same name.
            Select Case objEditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NODATA
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NODATA
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NONE
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADD
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.REJECT_ADD
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.REJECT_ADD
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.REJECT_UPDATE
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.REJECT_UPDATE
            End Select
            Return objRet
        End Function

        ''' <summary>
        ''' Convert string to Boolean. If "" is "False".
        ''' </summary>
        ''' <param name="strParam">source param</param>
        ''' <returns>destination param(bool)</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB string comparison Nothing equals "", so a Nothing input also returns False
            ' without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any case and numeric text ("0" is False, "5" is
            ' True); other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
