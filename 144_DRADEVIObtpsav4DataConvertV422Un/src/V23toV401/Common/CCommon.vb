' Holds two small helpers for moving V23 values to V401: one maps edit-state enum values and one
' turns a string setting into a Boolean. Both are pure functions with no shared state.
Namespace V23toV401.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

            ' If no case below matches, this keeps its default zero value, which is then returned.
            Dim usEditFlag As v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

            ' Each case maps by member name, not by number, so the two enums need not share
            ' numeric values; for example V23 Deleted becomes V401 Deleted.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    usEditFlag = v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    usEditFlag = v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    usEditFlag = v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    usEditFlag = v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    usEditFlag = v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    usEditFlag = v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    usEditFlag = v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return usEditFlag

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim blnParam As Boolean

            ' An empty string, and also Nothing since Visual Basic compares it equal to "", gives
            ' False without calling CBool.
            Select Case strParam
                Case ""
                    blnParam = False
                Case Else
                    ' CBool accepts "True" or "False" in any letter case and numeric text, where
                    ' "0" gives False and "1" gives True; other text such as "yes" throws
                    ' InvalidCastException.
                    blnParam = CBool(strParam)
            End Select

            Return blnParam

        End Function

    End Class
End Namespace
