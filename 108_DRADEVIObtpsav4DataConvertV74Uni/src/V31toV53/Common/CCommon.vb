' Shared helpers for the V31-to-V53 conversion that map an edit-state enum between the two
' versions and parse optional boolean text.
Option Explicit On
Option Strict On

Namespace V31toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V31 edit flag to the V53 member of the same name; a value outside the seven
        ''' listed cases leaves reFlag at its default, the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Dim reFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    reFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    reFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    reFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    reFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    reFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    reFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    reFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return reFlag
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as "", so Nothing and an empty string both give
            ' False. Other text goes through CBool, which accepts True/False words or numeric text
            ' (non-zero is True) and throws InvalidCastException for anything else.
            If strParam = "" Then Return False Else Return CBool(strParam)
        End Function
    End Class
End Namespace
