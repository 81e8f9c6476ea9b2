' Maps V2.3 edit-state flags onto the V3.1 enum and turns text settings into Booleans.
Namespace V23toV31.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V2.3 flags is matched by name to the same-named V3.1 member, so
            ' the enums' numeric values need not agree. A value outside these cases falls through,
            ' and the function returns the V3.1 enum's default value, zero.
            Select Case objEditFlag
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so null input also yields False.
            ' Otherwise CBool applies: "true" or "1" gives True, "False" or "0" gives False, and
            ' text such as "yes" throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
