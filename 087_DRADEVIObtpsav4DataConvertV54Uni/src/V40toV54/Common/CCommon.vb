' Shared helpers for the version 4.0 to 5.4 converters: GetEditFlag maps edit-state values between
' the two enum versions, and ChengeBoolean turns version 4.0 string flags into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace V40toV54.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each of the seven version 4.0 edit states to the version 5.4 member of the same name.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB's string "=" treats Nothing as equal to "", so both Nothing and empty return False
        ' before CBool is reached.
        If strParam = "" Then
            Return False
        End If

        ' CBool accepts "True" or "False" in any case, or a numeric string where non-zero is True
        ' ("1" gives True, "0" gives False). Any other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

End Class
End Namespace
