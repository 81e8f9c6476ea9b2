' Holds small shared helpers for the V2.3-to-V3.4 conversion: mapping edit flags between the two
' enums and turning setting strings into Boolean values.
Namespace V23toV34.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
              As v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V2.3 flags maps to the V3.4 flag of the same name. Any other value
            ' leaves the Select without a Return, so the function yields the enum's default value,
            ' zero.
            Select Case (objEditFlag)
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, which VB compares equal to "".
            ' Otherwise CBool parses the text: "True" gives True, "0" gives False, and text such
            ' as "yes" throws InvalidCastException.
            If (strParam = "") Then Return False
            Return CBool(strParam)
        End Function

    End Class
End Namespace
