' Converts V322 values into their V74 forms for the converters: GetEditFlag maps each edit-state
' member to the V74 member of the same name, and ChengeBoolean turns the string flags kept in V322
' objects into Booleans.
Namespace V322toV74.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim enmRet As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V322 member returns its V74 counterpart at once; any other value leaves
            ' the Select and reaches the final Return.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' enmRet is never assigned, so an unmatched input yields the V74 enum's default value.
            Return enmRet
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnRet As Boolean
            ' In VB, Nothing compares equal to "", so a missing string and an empty one both give
            ' False without reaching CBool.
            If strParam = "" Then
                blnRet = False
            Else
                ' CBool takes "True"/"False" in any case and numeric text ("0" gives False); other
                ' text throws InvalidCastException to the caller.
                blnRet = CBool(strParam)
            End If
            Return blnRet
        End Function
    End Class
End Namespace
