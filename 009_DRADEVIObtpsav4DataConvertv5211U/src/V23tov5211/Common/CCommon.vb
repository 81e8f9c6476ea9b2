Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace V23tov5211.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V23 edit flag to the v5211 member with the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim DataObjectVersion As CEnumDefine.EEditFlag
            Select Case objEditFlag

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OVERWRITE
                    Return CEnumDefine.EEditFlag.OVERWRITE
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.INVALID
                    Return CEnumDefine.EEditFlag.INVALID
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return CEnumDefine.EEditFlag.ADD
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NOTEDIT
                    Return CEnumDefine.EEditFlag.NOTEDIT
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NOTEDIT_REGISTERED
                    Return CEnumDefine.EEditFlag.NOTEDIT_REGISTERED
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NOTEDIT_UNREGISTERED
                    Return CEnumDefine.EEditFlag.NOTEDIT_UNREGISTERED
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return CEnumDefine.EEditFlag.DELETE
            End Select

            ' Reached only for a value not listed above. DataObjectVersion is never assigned, so
            ' this returns the enum's zero value.
            Return DataObjectVersion
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Visual Basic treats Nothing as equal to "", so both Nothing and empty text give
            ' False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text where "0"
                ' gives False. Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
