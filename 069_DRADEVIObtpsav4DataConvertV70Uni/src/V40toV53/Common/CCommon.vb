' Maps the V40 edit-flag enum onto the V53 one case by case, and turns setting text into Boolean
' values; both are shared helpers that keep no state.
Imports System
 
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V40toV53.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven listed V40 flags returns the V53 member of the same name. Any other value
    ''' matches no Case, and the function then ends without Return, so it yields the V53 enum's
    ''' default value, zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Both Nothing and "" return False, and "On"/"Off" in any case give True/False. Other text goes
    ''' through CBool: "True"/"False" in any case, or a number, where nonzero is True. Anything else
    ''' throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        ElseIf strParam.ToUpperInvariant() = "ON" Then
            Return True
        ElseIf strParam.ToUpperInvariant() = "OFF" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

End Class

End Namespace
