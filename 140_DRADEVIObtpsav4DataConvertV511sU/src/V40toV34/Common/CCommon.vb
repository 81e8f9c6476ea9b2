' Shared helpers for the V40-to-V34 conversion: one maps edit flags between the two enum types,
' the other turns a setting string into a Boolean.
Namespace V40toV34.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V40 edit flag to the V34 member of the same name. The match is by name rather than
    ''' numeric value, so it holds even if the two enums number their members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        Dim enmEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag = Nothing

        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' Reached only for a V40 flag outside the seven listed cases, in which case it returns the
        ' V34 enum's default value.
        Return enmEditFlag
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False instead of a conversion error. So does Nothing, because VB
        ' compares Nothing as equal to "".
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" and "False" in any case, and numeric strings, where "0" gives
            ' False and "1" gives True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
