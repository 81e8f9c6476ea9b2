' Shared helpers for the V322-to-V41 step: one maps an edit flag between the two versions' enums
' member by member, and the other turns a text flag into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V322toV41.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            ' Cases name the V322 enum in full while the returns use the imported V41 EEditFlag; a
            ' value matching no case reaches End Function and yields the V41 enum's default, the
            ' value 0.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select

        End Function
        ' to change from string to boolean
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing compares equal to "" in VB, so both give False; other text goes to CBool,
            ' where "1" gives True, "0" or "false" gives False, and unparsable text throws
            ' InvalidCastException.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ChengeBoolean = CBool(strParam)
            End If
        End Function
    End Class
End Namespace
