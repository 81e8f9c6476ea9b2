Namespace V34toV53.Common
    '[63]épŠi,Ấdd Start
    Public Class CCommon

        '==============================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each V34 flag maps to the V53 flag of the same name. A value not listed here leaves
            ' the return value at the V53 enum's default (zero) value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Append
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Append
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.CopyWan
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CopyWan
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Overwrite
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Overwrite
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.CopyLan
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CopyLan
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.New_Add
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.New_Add
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.New_Overwrite
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.New_Overwrite
            End Select
        End Function

        '==============================================================================
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ChengeBoolean = Nothing

            ' Visual Basic treats Nothing as equal to "", so both give False. Other text goes
            ' through CBool: "True" or "False" in any case and numeric text (nonzero is True)
            ' convert; anything else throws InvalidCastException.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ChengeBoolean = CBool(strParam)
            End If

        End Function
        '[63]épŠi End

    End Class

    '[63]épŠi End
End Namespace
