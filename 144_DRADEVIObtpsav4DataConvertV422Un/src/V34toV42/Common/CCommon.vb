' Helpers for mapping V34 values to V42: one translates edit flags enum to enum, and the other
' turns a setting string into a Boolean.
Imports System.Runtime.InteropServices

Namespace V34toV42.Common
    <ComVisible(False)> _
    Public Class CCommon

        ''' <summary>
        ''' Each V34 flag maps to the V42 member of the same name; a value not listed leaves the
        ''' result at the V42 enum's default of 0, because the function variable is never assigned.
        ''' </summary>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    GetEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    GetEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    GetEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    GetEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    GetEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    GetEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also equals "", so both Nothing and empty text
            ' return False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts text such as "True" or "false" and numeric strings, where "0"
                ' gives False and other numbers give True; any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
