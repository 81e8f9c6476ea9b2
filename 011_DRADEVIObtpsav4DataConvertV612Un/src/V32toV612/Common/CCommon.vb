' Shared helpers for the V32-to-V612 converters. One maps the V32 edit-flag enumeration onto the
' V612 one, member by member. The other turns the V32 string flags into Booleans.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V32toV612.Common
    Public Class CCommon

        '**********************************************************************
        ' 機能：    [EditFlag]の値を取得する
        ' 備考：    
        '**********************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V32 members returns the V612 member of the same name. Any
            ' other value falls through and returns the unassigned EditFlag, which holds the V612
            ' enumeration's default zero value.
            Select Case objEditFlag
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return EditFlag
        End Function

        '**********************************************************************
        ' 機能：    文字列がTrue/Falseの場合、該当の値を返却します
        '           文字列が空の場合はFalseを返却します。
        ' 引数：    ByVal  strParam As String
        ' 返り値：  Boolean
        ' 備考：    
        '**********************************************************************
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both Nothing and empty give
            ' False. Any other text goes through CType, which accepts "True" or "False" in any
            ' case and numeric text ("0" gives False, "5" gives True). Any other text, such as
            ' "yes", throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
