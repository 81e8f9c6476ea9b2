' Shared helpers for the V30-to-V53 converters: one maps edit flags between versions by member
' name, and the other turns the string flags in V30 data into Booleans.
Namespace V30toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each of the seven listed V30 edit flags to the V53 member of the same name. Any
        ''' other value falls out of the Select, and the function returns the V53 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' An empty string, or Nothing (which VB compares equal to ""), gives False. Otherwise
        ''' CType accepts "True" or "False" in any case, or a number, and throws
        ''' InvalidCastException on any other text.
        ''' </summary>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            If (strParam = "") Then Return False
            Return CType(strParam, Boolean)
        End Function
    End Class
End Namespace
