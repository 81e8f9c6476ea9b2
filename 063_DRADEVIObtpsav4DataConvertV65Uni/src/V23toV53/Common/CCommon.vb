' Helpers for direct V23 to V53 conversion: mapping an edit flag between the two enums by member
' name, and parsing a setting string to Boolean.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23CEnumDefine = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports V53CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V23toV53.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As V23CEnumDefine.EEditFlag) As V53CEnumDefine.EEditFlag
            ' Each listed V23 member maps to the V53 member of the same name (Deleted gives
            ' Deleted, for example), whatever their numeric values. A value not listed leaves the
            ' Select without a Return, so the function returns the enum's default value, 0.
            Select Case objEditFlag
                Case V23CEnumDefine.EEditFlag.Modified
                    Return V53CEnumDefine.EEditFlag.Modified
                Case V23CEnumDefine.EEditFlag.Appended
                    Return V53CEnumDefine.EEditFlag.Appended
                Case V23CEnumDefine.EEditFlag.Deleted
                    Return V53CEnumDefine.EEditFlag.Deleted
                Case V23CEnumDefine.EEditFlag.Registered
                    Return V53CEnumDefine.EEditFlag.Registered
                Case V23CEnumDefine.EEditFlag.NotRegistered
                    Return V53CEnumDefine.EEditFlag.NotRegistered
                Case V23CEnumDefine.EEditFlag.OnError
                    Return V53CEnumDefine.EEditFlag.OnError
                Case V23CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V53CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text or Nothing gives False without calling CBool. Other text must be
            ' True/False or numeric, or CBool throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


    End Class
End Namespace
