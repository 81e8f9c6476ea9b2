' Shared helpers that the v3-to-v4 converters use to translate the edit-flag enumeration and flags
' held as strings into v4 values.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V32toV67.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
        ' Each v3 flag maps to the v4 member of the same name. Any other value falls to Case Else,
        ' and Return Nothing there yields the v4 enum's zero value rather than a null.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
                Return Nothing
        End Select
    End Function

    Public Shared Function ChengeBoolean(strParam As String) As Boolean
        ' In VB a Nothing string compares equal to an empty string, so both Nothing and "" give
        ' False without reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts text such as "True" or "false" and numeric text, where "0" gives False
            ' and "1" gives True; text that fits neither raises InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
