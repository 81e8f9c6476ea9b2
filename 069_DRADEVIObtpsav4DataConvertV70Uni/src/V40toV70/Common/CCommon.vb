' Shared helpers for the V40-to-V70 conversion. GetEditFlag maps each listed V40 edit state to the
' V70 member of the same name, and ChengeBoolean turns the on/off text held in V40 data into the
' Booleans used by the V70 objects.
Option Strict On
Option Explicit On

Imports BT40 = DRADEVIO.bt.psa.v4.BackupV40
Imports BT70 = DRADEVIO.bt.psa.v4.BackupV70
Imports ED40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports ED70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine

Namespace V40toV70.Common
Public Class CCommon

    '-----------------------------------------------------------------------------
    '　機能：EditFlagを変換するメソッド [public] 
    '　引数：[objEditFlag]：データの編集状態
    '　戻値：変換後の編集状態
    '-----------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As ED40.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
        ' The V40 and V70 enums are distinct types. Each member is therefore matched by name here
        ' rather than cast, which also keeps Option Strict satisfied.
        Select Case objEditFlag
            Case ED40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return EEditFlag.Modified
            Case ED40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return EEditFlag.Appended
            Case ED40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return EEditFlag.Deleted
            Case ED40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return EEditFlag.Registered
            Case ED40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return EEditFlag.NotRegistered
            Case ED40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return EEditFlag.OnError
            Case ED40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return EEditFlag.OnErrorDuplicate
        End Select
    End Function

    '「1」、「TRUE」、「ON」、true、1 などを, TRUE に変換
    '「0」、「FALSE」、「OFF」、false、0 などを FALSE に変換
    Public Shared Function ChengeBoolean(strParam As String) As Boolean

        ' In VB, comparing with "" is also true for Nothing. A null string and an empty string
        ' both give False before any method is called on the value.
        If strParam = "" Then
            Return False
        ElseIf strParam.ToUpperInvariant() = "ON" Then
            Return True
        ElseIf strParam.ToUpperInvariant() = "OFF" Then
            Return False
        Else
            ' Any other text goes to CBool. "True" or "false" in any case is accepted, and so is a
            ' number: "0" gives False, and "1" or "2" gives True. Text that CBool cannot parse
            ' raises InvalidCastException.
            Return CBool(strParam)
        End If
    End Function
End Class
End Namespace
