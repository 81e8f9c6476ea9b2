' Shared helpers for moving settings from the V3.4 object model to V7.1. One translates the
' edit-state enum member by member, and the other turns stored text flags into Booleans, treating
' empty text as False. Both are stateless and can be called in any order.
Imports WELTAREL = DRADEVIO.bt.psa.v4

Namespace V34toV71.Common
    Public Class CCommon
        ''' <summary>
        ''' V3.4 のEditFlagをV7.1 EditFlagに変換する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so it holds the V7.1 enum's zero value; that value is returned only
            ' when the input matches none of the cases below.
            Dim enmEditFlag As WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V3.4 members maps to the V7.1 member of the same name, matched by
            ' name rather than by numeric value.
            Select Case objEditFlag
                Case WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case WELTAREL.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return WELTAREL.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return (enmEditFlag)
        End Function
        ''' <summary>
        ''' Turns a V3.4 text flag into a Boolean.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing as equal to "", so a Nothing argument also returns
            ' False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text ("0" gives
                ' False, "1" gives True); any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
