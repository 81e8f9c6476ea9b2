' Shared helpers for the V32-to-V53 converters: one maps a V32 edit flag onto the V53 flag of the
' same name, the other turns a setting string into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V32toV53.Common

    Public Class CCommon

        Public Shared Function GetEditFlag( _
           ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As EEditFlag

            ' Each of the seven V32 values maps to its namesake. A value outside these falls out
            ' of the Select with no Return, so the function then gives the default value of
            ' EEditFlag.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, because VB's = treats Nothing as
            ' equal to "". Anything else goes to CBool, which accepts "True" or "False" in any
            ' case, or a number, and throws InvalidCastException for other text.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
