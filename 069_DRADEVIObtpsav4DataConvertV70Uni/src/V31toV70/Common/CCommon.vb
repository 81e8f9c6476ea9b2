' Translates v3.1 values into their v7.0 forms for the converters: edit flags map across by member
' name, and text flags become Booleans.
Namespace V31toV70.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each listed v3.1 edit flag to the v7.0 member of the same name, so Modified, Appended,
    ''' Deleted, Registered, NotRegistered, OnError and OnErrorDuplicate keep their meaning after
    ''' conversion.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' An empty string, and by Visual Basic string comparison also Nothing, gives False. Any other
    ''' text goes to CBool, so "True" or "1" gives True, "0" gives False, and text CBool cannot
    ''' parse throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

End Class
End Namespace
