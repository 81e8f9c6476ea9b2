' Provides two helpers used during conversion: one maps edit flags from V23 to V65, and the other
' turns text into a Boolean.
Imports System.Xml.Serialization

Namespace V23toV65.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed V23 flags maps to the V65 flag of the same name. Any other value
    ''' drops through to End Function, so the enum's default value (0) is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
            Case psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Nothing and "" both give False, because VB string comparison treats Nothing as empty. Other
    ''' text goes to CBool: "True" or "false" in any case, or a number such as "0" (False) or "5"
    ''' (True). Text CBool cannot parse throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function
End Class
End Namespace
