' Shared helpers for the v34-to-v51 converters: one maps edit flags between the two enum types and
' one parses v34 string switches into Boolean values.
Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V34tov51.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each v34 edit flag to the v51 member of the same name; a value outside the seven listed
    ''' cases reaches End Function without a Return, so the v51 enum's default value comes back.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Empty text, and Nothing, which VB compares equal to "", give False; other text goes through
    ''' CType, which accepts True or False in any letter case or a number (nonzero gives True) and
    ''' throws InvalidCastException on text such as "yes".
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CType(strParam, Boolean)
    End Function

End Class
End Namespace
