' Shared value helpers for the V32-to-V521 converters: GetEditFlag maps an edit-state enum value
' by member name into the V521 enum, and ChengeBoolean turns the string switches of the V32 model
' into Booleans.
Namespace V32toV521.Common
Public Class CCommon
    ''' <summary>
    ''' 編集フラグ変換
    ''' </summary>
    ''' <param name="objEditFlag">変換元の編集フラグ</param>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        Dim rtnFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven V32 members maps to the V521 member of the same name. Any other value
        ' matches no Case, so rtnFlag keeps its default, the enum's zero value.
        Select Case objEditFlag
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return rtnFlag
    End Function

    ''' <summary>
    ''' 型変更
    ''' </summary>
    ''' <param name="strParam">変換する文字列</param>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim blnRtn As Boolean

        ' Nothing also takes this branch, because VB's = treats a Nothing string as equal to "".
        ' Other text goes to CBool, which accepts "True" and "False" in any case and numeric
        ' strings ("0" gives False, "5" gives True), and raises InvalidCastException for anything
        ' else.
        If strParam = "" Then
            blnRtn = False
        Else
            blnRtn = CBool(strParam)
        End If

        Return blnRtn
    End Function
End Class
End Namespace
