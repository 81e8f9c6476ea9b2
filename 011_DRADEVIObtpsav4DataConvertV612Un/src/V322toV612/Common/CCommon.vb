Namespace V322toV612.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V322 edit flag to the V612 member of the same name. A value outside the seven
        ''' listed cases reaches the end with no Return and yields the V612 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.e_Add
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.e_Add
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.e_None
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.e_None
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.e_Delete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.e_Delete
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.e_Get
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.e_Get
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.e_DefaultSet
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.e_DefaultSet
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.e_Insert
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.e_Insert
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.e_Set
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.e_Set

            End Select

        End Function

        ' ADD-S 2018/02/12 No.75
        ''' <summary>
        ''' パラメータの変換(string @ boolean)
        ''' </summary>
        ''' <param name="strParam">[I/ ]string</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string comparison treats Nothing as equal to "", so both null and empty give
            ' False. Any other text goes to CBool, which accepts "True"/"False" in any case and
            ' numeric strings, and throws InvalidCastException otherwise.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function
        ' ADD-E 2018/02/12 No.75

    End Class
End Namespace
