' Holds shared helpers that the converters use to move values from V34 types to V53 ones: an
' edit-flag mapping between the two enum types, and a reader that turns settings held as text into
' Booleans.
Namespace V34toV53.Common
    '[63]épŠi,Ấdd Start
    Public Class CCommon

        '==============================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Maps each listed V34 flag to the V53 flag of the same name; a value matching no case
            ' leaves the function's return variable at its default, the V53 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    GetEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Function

        '==============================================================================
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ChengeBoolean = Nothing

            ' VB's = operator treats Nothing as equal to an empty string, so both Nothing and
            ' empty text give False here.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ' CBool accepts True or False text in any letter case, and numeric text where zero
                ' gives False; any other text throws InvalidCastException, which reaches the
                ' caller.
                ChengeBoolean = CBool(strParam)
            End If

        End Function
        '[63]épŠi End

    End Class

    '[63]épŠi End
End Namespace
