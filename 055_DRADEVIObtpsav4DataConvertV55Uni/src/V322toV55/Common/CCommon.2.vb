Namespace V322toV55.Common
    Public Class CCommon
        ''' <summary>編集フラグを設定する</summary>
        Public Shared Function GetEditFlag(objEditFlag As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V3.22 flag to the V5.5 flag of the same name. A value outside these seven
            ' matches no Case, so the function returns the enum's default (zero) value.
            Select Case objEditFlag
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NOEDIT
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NOEDIT
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NOACTIVE
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NOACTIVE
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ADD
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EDITment
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.EDITment
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.IGNOREDIT
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.IGNOREDIT
            End Select
        End Function


        ''' <summary>trueならtrue</summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB, Nothing also equals "", so both give False. Other text goes through VB
            ' Boolean conversion: "True" or "false" in any case, and numbers ("0" is False, "2" is
            ' True). Anything else throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class
End Namespace
