' Holds the shared value mappings used by the 3.22-to-6.2 converters. It translates edit flags
' between the two versions' enums by name and turns the string flags of the 3.22 model into
' Booleans.
Option Explicit On
Option Strict On

Imports CV322_Device_CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports CV62_Device_CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace V322toV62.Common
    ''' <summary>
    ''' Common conversion helpers
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>CV322_Device_CEnumDefine.EEditFlag to CV62_Device_CEnumDefine.EEditFlag</summary>
        ''' <param name="objEditFlag">CV322_Device_CEnumDefine.EEditFlag</param>
        ''' <returns>CV62_Device_CEnumDefine.EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CV322_Device_CEnumDefine.EEditFlag) As CV62_Device_CEnumDefine.EEditFlag
            ' Each of the seven named 3.22 values maps to the 6.2 value of the same name. Any
            ' other value falls through the Select without a Return, so the function yields the
            ' 6.2 enum's zero value.
            Select Case objEditFlag
                Case CV322_Device_CEnumDefine.EEditFlag.Modified
                    Return CV62_Device_CEnumDefine.EEditFlag.Modified
                Case CV322_Device_CEnumDefine.EEditFlag.Appended
                    Return CV62_Device_CEnumDefine.EEditFlag.Appended
                Case CV322_Device_CEnumDefine.EEditFlag.Deleted
                    Return CV62_Device_CEnumDefine.EEditFlag.Deleted
                Case CV322_Device_CEnumDefine.EEditFlag.Registered
                    Return CV62_Device_CEnumDefine.EEditFlag.Registered
                Case CV322_Device_CEnumDefine.EEditFlag.NotRegistered
                    Return CV62_Device_CEnumDefine.EEditFlag.NotRegistered
                Case CV322_Device_CEnumDefine.EEditFlag.OnError
                    Return CV62_Device_CEnumDefine.EEditFlag.OnError
                Case CV322_Device_CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CV62_Device_CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' Convert string True to boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's = treats Nothing as equal to "", so both Nothing and an empty string give False
            ' without attempting a conversion.
            If strParam = "" Then
                Return False
            Else
                ' CType from String to Boolean accepts "True" or "False" in any letter case, and
                ' numeric text where non-zero means True. For example, "true" gives True and "0"
                ' gives False. Any other text throws InvalidCastException to the caller.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class

End Namespace
