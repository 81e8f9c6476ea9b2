' Helpers shared by the V40-to-V71 converters. One maps a V40 edit-flag value to the V71 member of
' the same name. The other turns a V40 string setting into a Boolean.
Namespace V40toV71.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven listed V40 members maps one-to-one to its namesake. Any other value
    ''' matches no Case and falls through to the final Return.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
        Dim enmEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
        Select Case (objEditFlag)
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' enmEditFlag is never assigned, so an unmatched input yields the V71 enum's default
        ' value.
        Return enmEditFlag
    End Function
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False, and so does Nothing, because VB compares it equal to an
        ' empty string. Anything else goes through CBool, which accepts True/False text or numbers
        ' (nonzero is True) and throws InvalidCastException otherwise.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function
End Class
End Namespace
