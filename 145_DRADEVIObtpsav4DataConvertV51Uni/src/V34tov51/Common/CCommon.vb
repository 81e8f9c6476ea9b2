Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V34tov51.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V34 edit flag to the V51 member of the same name. A value outside the listed cases
    ''' reaches the end and returns the enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add

            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Non
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Non

            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Mod
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Mod

            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Del
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Del

            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Undeterminated
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Undeterminated

            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Ignore
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Ignore

            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Location
                Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Location

        End Select
    End Function

    ''' <summary>
    ''' Empty text or Nothing yields False, because VB treats Nothing as equal to "". Other text
    ''' goes through VB's string-to-Boolean conversion, which accepts "True", "False" or a number
    ''' and throws InvalidCastException otherwise.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CType(strParam, Boolean)
    End Function

End Class
End Namespace
