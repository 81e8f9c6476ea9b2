' Shared helpers used by the V34 to V422 converters to translate edit-flag enums and string flags
' into typed V422 values.
Namespace V34toV422.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V34 edit flag to the V422 member of the same name; a value matching no case leaves
    ''' retEditFlag at its default, so the enum's zero value is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

        Dim retEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                retEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return retEditFlag

    End Function

    ''' <summary>
    ''' An empty or Nothing string gives False, because VB's = treats Nothing as empty; otherwise
    ''' CBool accepts "True" or "False" in any case or a number (nonzero is True) and throws
    ''' InvalidCastException for anything else.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
