' Shared helpers for the V40-to-V611 conversion. GetEditFlag maps a V40 edit-flag value onto the
' V611 member of the same name, and ChengeBoolean turns a V40 text flag into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V40toV611.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag

        ' Each case maps by member name, so the numeric values of the two enums don't matter; a
        ' value outside the seven cases leaves the Select and returns the V611 enum's default
        ' value.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function


    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' VB treats Nothing as equal to "", so both give False; other text goes to CBool, which
        ' accepts True/False in any case or a number and throws otherwise.
        If (strParam = "") Then
            Return False
        End If

        Return CBool(strParam)
    End Function
End Class
End Namespace
