' Helpers for the V32-to-V53 converters. GetEditFlag maps a V32 edit flag to the V53 flag of the
' same name, and ChengeBoolean turns the string flags of V32 objects into Booleans.
Namespace V32toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' Chenge Enum
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns>New EditFlag of V53</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Mapping is by member name, not by numeric value. A V32 value outside the seven cases
            ' runs no Return, so the function yields the V53 enum's zero value.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' Chenge value boolean.
        ''' </summary>
        ''' <param name="strParam">text String</param>
        ''' <returns>boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Both "" and Nothing take this branch, since VB string equality treats Nothing as
            ' empty. Otherwise CBool accepts "True" or "False" in any case, or a number: "1" gives
            ' True and "0" gives False. Any other text throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
