Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V322toV41.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V322 flag to the V41 member with the same name. A value matching none of
            ' these cases falls out of the Select and returns the default of the V41 enum, which
            ' is its zero value.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return EEditFlag.ADD
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.CANCEL
                    Return EEditFlag.CANCEL
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DUMMY
                    Return EEditFlag.DUMMY
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EMPTY
                    Return EEditFlag.EMPTY
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ORIGINAL
                    Return EEditFlag.ORIGINAL
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return EEditFlag.UPDATE
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return EEditFlag.DELETE
            End Select

        End Function
        ' to change from string to boolean
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also compares equal to "" in VB, so a missing value gives False as well.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text: "1" gives
                ' True, "0" gives False. Other text, such as "yes", throws InvalidCastException.
                ChengeBoolean = CBool(strParam)
            End If
        End Function
    End Class
End Namespace
