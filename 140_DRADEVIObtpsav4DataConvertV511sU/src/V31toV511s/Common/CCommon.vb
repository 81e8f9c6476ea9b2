' Maps V31 values to V511s ones. GetEditFlag translates the edit-state enum one member at a time,
' and ChengeBoolean turns a text field into a Boolean, treating blank text as False.
Namespace V31toV511s.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
        Dim ret As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag

        ' Each case matches by member name instead of casting the number, so the mapping holds
        ' however each enum numbers its members; for example, V31 Deleted gives V511s Deleted.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' This is reached only for a value outside the seven listed cases. ret was never assigned,
        ' so it returns the V511s enum's zero value.
        Return ret

    End Function

    ''' <summary>
    ''' VB's string = treats Nothing as equal to "", so both Nothing and empty text give False here
    ''' and never reach the conversion.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            ' This uses VB string-to-Boolean conversion: "True" and "false" parse in any case,
            ' numeric text gives True unless it is zero ("1" gives True, "0" gives False), and any
            ' other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End If

    End Function

End Class
End Namespace
