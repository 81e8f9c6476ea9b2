Namespace V32toV613.Common
    ''' <summary>
    ''' V32→V613アップグレード用共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            ' Each V32 flag maps to the V613 flag of the same name. A value not listed here leaves
            ' retFlag at the enum's zero value, and that value is returned.
            Dim retFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                    retFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Non
                    retFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Non
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                    retFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Mod
                    retFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Mod
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Exec
                    retFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Exec
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Init
                    retFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Init
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.CheckError
                    retFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.CheckError
            End Select
            Return retFlag
        End Function

        ''' <summary>
        ''' Boolean型に変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim retval As Boolean = False
            ' Nothing also compares equal to String.Empty in VB, so both null and empty text give
            ' False.
            If (strParam = String.Empty) Then
                retval = False
            Else
                ' CBool accepts True or False in any case, and numeric text where 0 is False. Any
                ' other text throws InvalidCastException.
                retval = CBool(strParam)
            End If
            Return retval
        End Function

    End Class

End Namespace
