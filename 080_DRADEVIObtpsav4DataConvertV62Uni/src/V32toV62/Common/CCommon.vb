' Helpers shared by the V32toV62 converters. They map the v32 edit-flag enum onto the v62 enum
' member by member, by name, and turn the string flags of the v32 model into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Namespace V32toV62.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed v32 members maps to the v62 member of the same name. Any other
        ''' value falls out of the Select, and the function then returns the default value of the
        ''' v62 EEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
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
        ''' <summary>
        ''' An empty string, and Nothing (which VB compares equal to ""), yields False. Other text
        ''' goes through CBool: "True" and "False" are accepted in any case, and numeric text gives
        ''' nonzero → True, for example "1" → True and "0" → False.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return 0

            Else
                ' Text that CBool cannot read, such as "abc", raises InvalidCastException to the
                ' caller.
                Return CBool(strParam)
            End If
        End Function
    End Class
    
End Namespace
