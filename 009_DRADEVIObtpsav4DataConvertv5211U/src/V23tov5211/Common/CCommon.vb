' Holds shared helpers for V23-to-v5211 conversion. One maps a V23 edit flag to the v5211 flag of
' the same name, and the other turns a string into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace V23tov5211.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed V23 flags is matched by member name, not by numeric value, and
        ''' returns the v5211 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim DataObjectVersion As CEnumDefine.EEditFlag
            Select Case objEditFlag

                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value that none of the cases match; the variable was never
            ' assigned, so the result is the v5211 enum's zero value.
            Return DataObjectVersion
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string equality treats Nothing like an empty string, so both give False instead
            ' of reaching CBool, which would throw on them.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True or False in any letter case and numeric text, so "1" gives
                ' True and "0" gives False; other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
