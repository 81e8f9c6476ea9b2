' Provides conversion helpers for v23 data bound for v53. The edit-flag mapping goes straight from
' the v23 enum to the v53 enum, with no v30 step. The string-to-Boolean helper treats empty input
' as False. Option Strict On forbids implicit narrowing, which is why the string is converted with
' an explicit CType.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V23toV53.Common

    ''' <summary>
    ''' Class containing common functions
    ''' </summary>
    ''' <remarks>2011/12/21</remarks>
    Public Class CCommon

        ''' <summary>
        ''' Convert to enumeration value EEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">Enumeration value of EditFlag</param>
        ''' <returns>EditFlag enumeration value corresponding</returns>
        ''' <remarks>2011/12/21</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Flags are matched by member name rather than by numeric value. For example, v23
            ' Deleted becomes v53 Deleted even if the two enums number their members differently.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' With VB's = operator a Nothing string equals "", so a null argument also returns
            ' False instead of failing.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and also numeric text: "0"
                ' gives False and "5" gives True. Other text, such as "yes", raises
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class
End Namespace
