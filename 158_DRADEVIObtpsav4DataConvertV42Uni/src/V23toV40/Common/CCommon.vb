' Small helpers shared by the 2.3 to 4.0 conversion: one translates an edit flag between the two
' enum types, and the other turns a string into a Boolean.
Namespace V23toV40.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Dim result As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed 2.3 flags maps to the 4.0 member of the same name; any other
        ' value matches no case, so result keeps the enum's default value of zero.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                result = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                result = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                result = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                result = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                result = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                result = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                result = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return result
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim result As Boolean
        ' In VB a Nothing string also compares equal to an empty string here, so both give False.
        ' Anything else goes to CBool, which turns "True" or "1" into True and "0" into False, and
        ' throws InvalidCastException on text such as "yes".
        If strParam = "" Then
            result = False
        Else
            result = CBool(strParam)
        End If
        Return result
    End Function

End Class
End Namespace
